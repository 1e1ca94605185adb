' Defines two database view definitions inside the Schema.View class. Each view lists its output
' columns as a DBFieldCollection that maps a source table or view column to an alias taken from
' its Fields enum. SubscriberMainView exposes subscriber columns plus a site name and an
' organization name, and resolves single columns by enum member. SubscriberUnofficialDetail also
' builds its own SELECT text. It takes the column list from ViewFields, which lazily calls
' GetFields once and caches the collection in m_DbFields, and writes a FROM clause that joins
' billing account, address, balance and building data onto the subscriber table. Column order in
' the generated SELECT follows the order in which GetFields adds fields.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View


    Partial Public Class SubscriberMainView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Rebuilds m_DbFields from scratch on every call and returns it, so any previously cached
        ''' fields are discarded. Each entry pairs a source table and column with an alias equal to
        ''' a Fields member name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            ' These instances are used only to read table names and column names for the field
            ' definitions.
            Dim mSubscriber As New SubscriberMain
            Dim mSite As New Site
            Dim mOrg As New OrgData

            Me.m_DbFields = New DBFieldCollection
            ' The alias is the enum member's ToString, e.g. Fields.GUID gives "GUID", which is the
            ' key ViewFieldItem later looks up.
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Rank), Fields.Rank.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Publishing_Option), Fields.Publishing_Option.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.ProfileGUID), Fields.ProfileGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid)))
            ' The site name comes from the Site table rather than the subscriber table, but it is
            ' still aliased by this view's enum, here as "Site".
            m_DbFields.Add(New DBField(mSite.TableName, mSite.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(Guid)))
            ' The Organization_Name column is exposed under the alias "Organization", so lookups
            ' must use Fields.Organization rather than the source column's name.
            m_DbFields.Add(New DBField(mOrg.TableName, mOrg.Fn(OrgData.Fields.Organization_Name), Fields.Organization.ToString, GetType(String)))
            ' Unlike the other entries, this takes the field definition returned by
            ' SubscriberMain's default indexer and registers it under the view alias, so its data
            ' type comes from that definition instead of an explicit GetType argument.
            m_DbFields.Add(mSubscriber(SubscriberMain.Fields.Account_Type), Fields.Account_Type.ToString)
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Is_Portal_Administrator), Fields.Is_Portal_Administrator.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Certificate_User_Name), Fields.Certificate_User_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Certificate_Serial_Number), Fields.Certificate_Serial_Number.ToString, GetType(String)))
            ' The alias is the literal enum name "CertiFicate_EDIPI", with a capital F, so key
            ' lookups must use that exact spelling.
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Certificate_EDIPI), Fields.CertiFicate_EDIPI.ToString, GetType(String)))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' The first access fills m_DbFields through ViewFields, then the entry is found by member
        ''' name, e.g. Fields.Account_Type gives the key "Account_Type".
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' One property satisfies two interface members, so the table-or-view name and the view
        ''' name both report the same value from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names double as column aliases; GetFields adds entries for the members from GUID
        ''' through CertiFicate_EDIPI.
        ''' </summary>
        Public Enum Fields
            GUID
            First_Name
            Middle_Name
            Last_Name
            Rank
            Email_Address
            Publishing_Option
            User_Name
            ProfileGUID
            SiteGUID
            Site
            OrganizationGUID
            Organization
            Account_Type
            Is_Portal_Administrator
            Certificate_User_Name
            Certificate_Serial_Number
            CertiFicate_EDIPI
            SubscriberRankDescription
            PublishingOptionDescription
            SiteDescription
            OrgDescription
        End Enum
    End Class

#Region "SubscriberUnofficialDetail"
    Partial Public Class SubscriberUnofficialDetail
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

        ''' <summary>
        ''' Tags the view with two action class names, Subscribers and BillingAccount, taken from
        ''' the enum member names.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim re As New MetaSchemaProperties
            re.ActionClass.Add(CAIRSActionClassProperties.Subscribers.ToString)
            re.ActionClass.Add(CAIRSActionClassProperties.BillingAccount.ToString)
            Return re
        End Function

        ''' <summary>
        ''' Builds the view's SELECT from the ViewFields column list joined by commas, followed by a
        ''' FROM clause of nested joins. databaseType only affects how each field is rendered; the
        ''' join text is the same for every database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' The instances supply table names, view names and column names; ma is the
                ' BillingAccountCurrentStatus instance used in the FROM clause and the join
                ' conditions.
                Dim mSubscriber As New SubscriberMain
                Dim mBillingAccountCurrentStatus As New BillingAccountCurrentStatus
                Dim mSubAssoc As New BillingAccountSubscriberAssoc
                Dim mBillAccBalUnoff As New AccountBalanceUnofficialComplete
                Dim ma As New BillingAccountCurrentStatus
                Dim mAddress As New Address
                Dim mAddressType As New AddressType
                Dim mAccAddressAssoc As New BillingAccountAddressAssoc
                Dim mBillingAccountByBuildingAndRoom As New AccountByBuildingAndRoom
                Dim mBillingAccount As New BillingAccount
                Dim mBillingAccountUnofficialByNumber As New BillingAccountUnofficialByNumber
                Dim comma As Boolean
                Dim F As DBField
                ' 1500 is only an initial capacity; the builder grows if the query is longer.
                Dim strBillAccountSQL As New StringBuilder(1500)


                strBillAccountSQL.Append("SELECT ")
                ' comma is False only for the first field, so for fields GUID and Last_Name the
                ' text becomes "SELECT " + field1 + "," + field2, with no leading or trailing
                ' comma.
                For Each F In ViewFields
                    If comma Then
                        strBillAccountSQL.Append(",")
                    End If
                    strBillAccountSQL.Append(F.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    comma = True
                Next

                ' The current status view is the first source. The next two joins open a nested
                ' group whose ON clauses are written innermost first.
                strBillAccountSQL.Append(FROM)
                strBillAccountSQL.Append(ma.ViewName)

                strBillAccountSQL.Append(INNERJOIN)
                strBillAccountSQL.Append(mBillingAccount.TableName)

                ' Pairs with the ON that follows: BillingAccount is joined to the subscriber
                ' association on the account GUID.
                strBillAccountSQL.Append(INNERJOIN)
                strBillAccountSQL.Append(mSubAssoc.TableName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mBillingAccount.Fn(BillingAccount.Fields.GUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mSubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, True))

                ' The balance view is joined into the same nested group on the account GUID.
                strBillAccountSQL.Append(INNERJOIN)
                strBillAccountSQL.Append(mBillAccBalUnoff.ViewName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mBillingAccount.Fn(BillingAccount.Fields.GUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mBillAccBalUnoff.Fn(AccountDaysPastDue.Fields.GUID, True))

                ' This second consecutive ON closes the join opened for BillingAccount and ties
                ' the current status view's GUID to the account GUID. Moving or removing it would
                ' leave the nested joins unbalanced.
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(ma.Fn(BillingAccountCurrentStatus.Fields.GUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mBillingAccount.Fn(BillingAccount.Fields.GUID, True))

                ' Address and its association are inner-joined together first, and that pair is
                ' left-joined to the account by the ON at the end. Accounts with no address
                ' therefore still produce a row, with null address columns.
                strBillAccountSQL.Append(" LEFT OUTER JOIN ")
                strBillAccountSQL.Append(mAddress.TableName)
                strBillAccountSQL.Append(INNERJOIN)
                strBillAccountSQL.Append(mAccAddressAssoc.TableName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mAddress.Fn(Address.Fields.GUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mAccAddressAssoc.Fn(BillingAccountAddressAssoc.Fields.AddressGUID, True))
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mBillingAccount.Fn(BillingAccount.Fields.GUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mAccAddressAssoc.Fn(BillingAccountAddressAssoc.Fields.BillingAccountGUID, True))

                ' Inner join: only accounts with a GUID match in the unofficial-by-number view are
                ' kept.
                strBillAccountSQL.Append(INNERJOIN)
                strBillAccountSQL.Append(mBillingAccountUnofficialByNumber.ViewName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mBillingAccount.Fn(BillingAccount.Fields.GUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mBillingAccountUnofficialByNumber.Fn(BillingAccountUnofficialByNumber.Fields.GUID, True))

                ' Building and room data is matched by number rather than by GUID, where the item
                ' number or name equals the primary number. The left join keeps rows that have no
                ' match.
                strBillAccountSQL.Append(" LEFT OUTER JOIN ")
                strBillAccountSQL.Append(mBillingAccountByBuildingAndRoom.ViewName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mBillingAccountUnofficialByNumber.Fn(BillingAccountUnofficialByNumber.Fields.Item_Number_or_Name, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mBillingAccountByBuildingAndRoom.Fn(AccountByBuildingAndRoom.Fields.Primary_Number, True))

                ' The right outer join keeps every subscriber row, even one with no associated
                ' billing account. For such a row, all billing, address and balance columns are
                ' null.
                strBillAccountSQL.Append(RIGHTOUTERJOIN)
                strBillAccountSQL.Append(mSubscriber.TableName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mSubAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mSubscriber.Fn(SubscriberMain.Fields.GUID, True))


                ' Applied after the right join, so an address type is attached only where an
                ' address was found; otherwise Address_Type is null.
                strBillAccountSQL.Append(" LEFT OUTER JOIN ")
                strBillAccountSQL.Append(mAddressType.TableName)
                strBillAccountSQL.Append([ON])
                strBillAccountSQL.Append(mAddress.Fn(Address.Fields.Address_Type, True))
                strBillAccountSQL.Append(EQUAL)
                strBillAccountSQL.Append(mAddressType.Fn(AddressType.Fields.GUID, True))

                Return strBillAccountSQL.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the Close_Date column expression: CASE WHEN (status = 2) THEN effective date ELSE
        ''' NULL END. It uses the Status column of the unofficial balance view and the
        ''' Effective_Date of the current status view. Because it names both views, it only works
        ''' inside a query that joins them, as CreateViewSelectQueryText does.
        ''' </summary>
        Private Function fieldCloseDate() As String
            Dim strSQL As New StringBuilder(1500)
            Dim mBillAccBalUnoff As New View.AccountBalanceUnofficialComplete
            Dim ma As New BillingAccountCurrentStatus

            strSQL.Append("CASE WHEN (")
            strSQL.Append(mBillAccBalUnoff.Fn(AccountDaysPastDue.Fields.Status, True))
            strSQL.Append(EQUAL)
            ' CByte(2) is appended as the text "2", so the comparison is against the literal
            ' number 2.
            strSQL.Append(CByte(2))
            strSQL.Append(")")
            strSQL.Append(" THEN ")
            strSQL.Append(ma.Fn(BillingAccountCurrentStatus.Fields.Effective_Date, True))
            ' Any other status, including a null one, yields NULL for the close date.
            strSQL.Append(" ELSE NULL END ")
            Return strSQL.ToString
        End Function

        ''' <summary>
        ''' Returns the enum member name, which is also the alias of the matching column, e.g.
        ''' Fn(Fields.Close_Date) returns "Close_Date".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As SubscriberUnofficialDetail.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Lazy cache: GetFields runs only while m_DbFields is Nothing, so later calls return the
        ''' same collection instance.
        ''' </summary>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' This private function should not be accessed directly
        ''' because it will init the collection each time it is accessed.
        ''' Instead access the fields through the exposed ViewFields
        ''' property.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' These instances supply only the table names, view names and column names of the
            ' output columns.
            Dim mSubscriber As New SubscriberMain
            Dim mIB As New BillingAccount
            Dim ma As New Address
            Dim maDT As New AddressType
            Dim mBillingAccountByBuildingAndRoom As New AccountByBuildingAndRoom
            Dim mBillAccBalUnoff As New AccountBalanceUnofficialComplete
            Dim bau As New BillingAccountUnofficialByNumber

            ' The order of the Add calls below sets the column order of the SELECT that
            ' CreateViewSelectQueryText builds.
            Me.m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))

            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString, GetType(String)))

            ' Publishing_Option and Account_Type reuse SubscriberMain's own field definitions via
            ' its default indexer and are only re-aliased.
            m_DbFields.Add(mSubscriber(SubscriberMain.Fields.Publishing_Option), Fields.Publishing_Option.ToString)

            m_DbFields.Add(mSubscriber(SubscriberMain.Fields.Account_Type), Fields.Account_Type.ToString)

            ' Account_Number comes from BillingAccount, so it is null for subscribers that the
            ' right outer join keeps without an account.
            m_DbFields.Add(New DBField(mIB.TableName, mIB.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))

            ' Address columns come from the left-joined address pair and are null for accounts
            ' without a linked address.
            m_DbFields.Add(New DBField(ma.TableName, ma.Fn(Address.Fields.Street), Fields.Street.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ma.TableName, ma.Fn(Address.Fields.City), Fields.City.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ma.TableName, ma.Fn(Address.Fields.State_Province), Fields.State_Province.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ma.TableName, ma.Fn(Address.Fields.Zip_Postal), Fields.Zip_Postal.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ma.TableName, ma.Fn(Address.Fields.Country_Region), Fields.Country_Region.ToString, GetType(String)))
            ' Address_Type takes its definition from the AddressType default indexer.
            m_DbFields.Add(maDT(AddressType.Fields.Address_Type), Fields.Address_Type.ToString)

            ' Item_Number_or_Name of the unofficial-by-number view is exposed as Directory_Number.
            m_DbFields.Add(New DBField(bau.ViewName, bau.Fn(BillingAccountUnofficialByNumber.Fields.Item_Number_or_Name), Fields.Directory_Number.ToString, GetType(String)))

            ' Building and room come from the left-joined building and room view and may be null
            ' where no primary number matched.
            m_DbFields.Add(New DBField(mBillingAccountByBuildingAndRoom.ViewName, mBillingAccountByBuildingAndRoom.Fn(AccountByBuildingAndRoom.Fields.Building_Name), Fields.Building_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mBillingAccountByBuildingAndRoom.ViewName, mBillingAccountByBuildingAndRoom.Fn(AccountByBuildingAndRoom.Fields.Room), Fields.Room.ToString, GetType(String)))
            ' The account's Created_Date is exposed as Open_Date.
            m_DbFields.Add(New DBField(mIB.TableName, mIB.Fn(BillingAccount.Fields.Created_Date), Fields.Open_Date.ToString, GetType(DateTime)))

            ' A computed column: the table name is empty and the field text is the CASE expression
            ' from fieldCloseDate, aliased Close_Date.
            m_DbFields.Add(New DBField(String.Empty, fieldCloseDate, Fields.Close_Date.ToString, GetType(Date)))

            ' Current_Status uses FnAdditional, reading a column listed in the balance view's
            ' AdditionalFields rather than its Fields enum.
            m_DbFields.Add(New DBField(mBillAccBalUnoff.ViewName, mBillAccBalUnoff.FnAdditional(AccountBalanceUnofficialComplete.AdditionalFields.Current_Status), Fields.Current_Status.ToString, GetType(String)))


            ' The remaining fields follow Current_Status in the SELECT, matching their position in
            ' the Fields enum.
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mSubscriber.TableName, mSubscriber.Fn(SubscriberMain.Fields.Rank), Fields.Rank.ToString, GetType(String)))
            m_DbFields.Add(New DBField(mBillingAccountByBuildingAndRoom.ViewName, mBillingAccountByBuildingAndRoom.Fn(AccountByBuildingAndRoom.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString, GetType(DateTime)))
            m_DbFields.Add(New DBField(mBillingAccountByBuildingAndRoom.ViewName, mBillingAccountByBuildingAndRoom.Fn(AccountByBuildingAndRoom.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString, GetType(DateTime)))
            ' Disabled reuses SubscriberMain's field definition under this view's alias.
            m_DbFields.Add(mSubscriber(SubscriberMain.Fields.Disabled), Fields.Disabled.ToString)


            Return Me.m_DbFields
        End Function
        ''' <summary>
        ''' Member names are the column aliases used by Fn and by the field definitions in
        ''' GetFields. The members appear in the same order as the Add calls.
        ''' </summary>
        Public Enum Fields
            GUID
            Last_Name
            First_Name
            User_Name
            Publishing_Option
            Account_Type
            Account_Number
            Street
            City
            State_Province
            Zip_Postal
            Country_Region
            Address_Type
            Directory_Number
            Building_Name
            Room
            Open_Date
            Close_Date
            Current_Status
            Middle_Name
            Rank
            Billing_Start_Date
            Billing_End_Date
            Disabled
        End Enum
    End Class

#End Region


End Class


End Namespace
