' Describes three SQL views over subscriber data, each as a nested class of View that supplies its
' column list and its SELECT text through the IClsDataDefinition and IClsDatabaseView interfaces.
' Each view builds a DBFieldCollection once per instance and caches it. Each entry pairs a source
' table column with a view alias taken from that class's Fields enum. CreateViewSelectQueryText
' reads those cached fields to emit the column list, then joins SubscriberMain to sites,
' organizations, billing accounts, customer codes or authorization codes. Callers reach single
' columns through ViewFieldItem, keyed by the same enum names, and get bare or view-qualified
' column names from Fn.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.TextUtilities
Imports Unique.CAIRS.Common.Schema.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBSchema.Schema

Namespace Schema

Partial Public Class View

    Partial Public Class SubscriberBillingAccountView
        Implements IClsDataDefinition, IClsDatabaseView

#Region "View Fields"

        ''' <summary>
        ''' Builds the column list for the billing account view. Most columns come from
        ''' SubscriberMain through its indexer and are renamed to the matching Fields enum name. The
        ''' rest come from Site, OrgData, BillingAccount and BillingCustomerCode, so each of those
        ''' tables must also appear in the joins of CreateViewSelectQueryText. Called through
        ''' ViewFields, which caches the result.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sub1 As New SubscriberMain
            Dim account1 As New BillingAccount
            Dim org As New OrgData
            Dim siteData As New Site
            Dim commandOrg As New OrgData
            Dim CustomerCode As New BillingCustomerCode

            Dim lcLocalFields As New DBFieldCollection

            lcLocalFields.Add(sub1(SubscriberMain.Fields.GUID), Fields.GUID.ToString())
            lcLocalFields.Add(siteData(Site.Fields.Site), Fields.Site.ToString())
            lcLocalFields.Add(sub1(SubscriberMain.Fields.SiteGUID), Fields.SiteGUID.ToString())
            lcLocalFields.Add(sub1(SubscriberMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())
            ' The OrgData columns use the literal table name "OrgData" rather than org.TableName,
            ' so they resolve only while the joined organization table carries that name.
            ' Organization_Name is exposed under the alias Organization.
            lcLocalFields.Add(New DBField("OrgData", org.Fn(OrgData.Fields.Organization_Name), Fields.Organization.ToString()))
            lcLocalFields.Add(New DBField("OrgData", org.Fn(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString()))
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Authorized), Fields.Authorized.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Disabled), Fields.Disabled.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Alt_Sub_Number), Fields.Alt_Sub_Number.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Rank), Fields.Rank.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Branch), Fields.Branch.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Grade), Fields.Grade.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Rate), Fields.Rate.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.CommandingOfficerGUID), Fields.CommandingOfficerGUID.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.ProfileGUID), Fields.ProfileGUID.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Publishing_Option), Fields.Publishing_Option.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Job_Description), Fields.Job_Description.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Key_Word), Fields.Key_Word.ToString)

            ' BillingAccountGUID is BillingAccount's own GUID column, given the Guid type and the
            ' relationship from BillingAccount.GUIDRelationship(True). Because the account side is
            ' outer-joined, this column is null for subscribers with no billing account.
            lcLocalFields.Add(New DBField(account1.TableName, account1.Fn(BillingAccount.Fields.GUID), Fields.BillingAccountGUID.ToString(), GetType(Guid), BillingAccount.GUIDRelationship(True)))

            lcLocalFields.Add(sub1(SubscriberMain.Fields.AddedFrom), Fields.AddedFrom.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.DateAdded), Fields.DateAdded.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Password), Fields.Password.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Password_Reset), Fields.Password_Reset.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Account_Type), Fields.Account_Type.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Comments), Fields.Comments.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Misc_1), Fields.Subscriber_Misc_1.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Misc_2), Fields.Subscriber_Misc_2.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Misc_3), Fields.Subscriber_Misc_3.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Misc_4), Fields.Subscriber_Misc_4.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Misc_5), Fields.Subscriber_Misc_5.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Is_Portal_Administrator), Fields.Is_Portal_Administrator.ToString)
            ' The certificate columns take their alias from Fn rather than ToString. With
            ' includeViewName left False, Fn returns the same bare enum name, so the alias is, for
            ' example, "Certificate_EDIPI".
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Certificate_User_Name), Fn(Fields.Certificate_User_Name))
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Certificate_Serial_Number), Fn(Fields.Certificate_Serial_Number))
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Certificate_EDIPI), Fn(Fields.Certificate_EDIPI))

            ' The table is named by the literal "BillingCustomerCode", the same literal the join
            ' in CreateViewSelectQueryText uses. The two strings must stay in step.
            lcLocalFields.Add(New DBField("BillingCustomerCode", CustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString))
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Date_1), Fields.Subscriber_Date_1.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Date_2), Fields.Subscriber_Date_2.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Date_3), Fields.Subscriber_Date_3.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Date_4), Fields.Subscriber_Date_4.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Subscriber_Date_5), Fields.Subscriber_Date_5.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Bolinvoice), Fields.Bolinvoice.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.BolStemSubscriber), Fields.BolStemSubscriber.ToString)
            lcLocalFields.Add(sub1(SubscriberMain.Fields.Sub_delete), Fields.Sub_delete.ToString)

            Return lcLocalFields
        End Function

#End Region

#Region "CreateViewSelectQueryText"

        ''' <summary>
        ''' Builds the SELECT for the billing account view. Site is inner-joined to SubscriberMain.
        ''' The billing account pair, the organization and the customer code pair are outer-joined,
        ''' so only a missing site removes a subscriber from the result.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sub1 As New SubscriberMain
                Dim account1 As New BillingAccount
                Dim siteData As New Site
                Dim baccount As New BillingAccountSubscriberAssoc
                Dim org As New OrgData
                Dim custsz As New SubscriberMainCustomerCodeAssoc
                Dim CustomerCode As New BillingCustomerCode

                Dim strSQL As New Text.StringBuilder(1024)
                strSQL.Append(CreateSelectClause(ViewFields, databaseType))
                strSQL.Append(FROM)
                ' Because this join is inner, a subscriber whose SiteGUID matches no Site row is
                ' absent from the view entirely.
                strSQL.Append(SQLInnerJoin(siteData.TableName, siteData.Fn(Site.Fields.GUID), sub1.TableName, sub1.Fn(SubscriberMain.Fields.SiteGUID), True))
                ' The LEFT OUTER JOIN is followed by a nested join of BillingAccount to the
                ' association table, and the ON clause that ties the association's SubscriberGUID
                ' to the subscriber comes after that nested join. As a result, account and
                ' association match as a unit. A subscriber with no association, or with one
                ' pointing to a missing account, still appears with null billing columns.
                strSQL.Append(" LEFT OUTER JOIN ")
                strSQL.Append(SQLInnerJoin(account1.TableName, account1.Fn(BillingAccount.Fields.GUID), baccount.TableName, baccount.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), True))
                strSQL.Append([ON])
                strSQL.Append(SQLCompareFieldExpr(sub1.Fn(SubscriberMain.Fields.GUID, True), baccount.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, True)))
                ' Subscribers whose OrganizationGUID is null or unmatched keep their row, with
                ' null Organization and Organization_Path.
                strSQL.Append(SQLLeftOuterJoin(sub1.TableName, sub1.Fn(SubscriberMain.Fields.OrganizationGUID, True), org.TableName, org.Fn(OrgData.Fields.GUID)))
                ' Customer codes are reached through the association table. The subscriber table
                ' is named here by the literal "SubscriberMain" instead of sub1.TableName. Each
                ' association row adds a result row: one subscriber with one billing account and
                ' two customer codes returns two rows that differ only in Customer_Code.
                strSQL.Append($" left join {SubscriberMainCustomerCodeAssoc.TblName} on {"SubscriberMain"}.{SubscriberMain.Fields.GUID} = {SubscriberMainCustomerCodeAssoc.TblName}.{SubscriberMainCustomerCodeAssoc.Fields.SubscriberMainGUID} ")
                strSQL.Append($"left join {"BillingCustomerCode"} on {SubscriberMainCustomerCodeAssoc.TblName}.{SubscriberMainCustomerCodeAssoc.Fields.CustomerCodeGUID} = {"BillingCustomerCode"}.{BillingCustomerCode.Fields.GUID} ")

                Return strSQL.ToString
            End Get
        End Property

#End Region

#Region "Field Access"

        '*  FUNCTION NAME: Fn
        '*  DESCRIPTION:
        '*    get the SQL field name for the member variable
        '*  PARAMETERS:
        '*    whichField as Fields     -- value in Fields enumeration identifying the member variable
        '*    includeViewName As Boolean (optional)   -- set to true if viewname prefix should be included
        '*  RETURN CODE:
        '*    string that links the member variable to its SQL field name
        '*  VERSION HISTORY:  added 11/6/2012

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String

            Get
                ' With includeViewName True the result is ViewNameShared, a dot, and the enum
                ' name, e.g. ViewNameShared & ".Rank" for Fields.Rank. Otherwise it is the bare
                ' name "Rank".
                If includeViewName Then Return ViewNameShared & "." & whichField.ToString()
                Return whichField.ToString()
            End Get

        End Property

#End Region

#Region "Enumerations"

        ''' <summary>
        ''' Each member name is both a view column alias and the key ViewFieldItem looks up.
        ''' Renaming a member changes the SQL column name and the lookup key together.
        ''' </summary>
        Enum Fields

            GUID
            Site
            SiteGUID
            OrganizationGUID
            Organization
            Organization_Path

            Authorized
            Disabled

            Last_Name
            First_Name
            Middle_Name
            User_Name
            Alt_Sub_Number
            Rank
            Branch
            Grade
            Rate
            CommandingOfficerGUID
            ProfileGUID
            Publishing_Option
            Job_Description
            Email_Address
            Contact_Phone_Number
            Key_Word

            BillingAccountGUID
            AddedFrom
            DateAdded
            Password
            Password_Reset

            Account_Type
            Comments
            Subscriber_Misc_1
            Subscriber_Misc_2
            Subscriber_Misc_3
            Subscriber_Misc_4
            Subscriber_Misc_5
            Is_Portal_Administrator

            Certificate_User_Name
            Certificate_Serial_Number
            Certificate_EDIPI
            Customer_Code
            Subscriber_Date_1
            Subscriber_Date_2
            Subscriber_Date_3
            Subscriber_Date_4
            Subscriber_Date_5
            Bolinvoice
            BolStemSubscriber
            Sub_delete
        End Enum

#End Region

#Region "Database View Fields Collection"

        ''' <summary>
        ''' Holds the column list once it is built. It is null until the first ViewFields or
        ''' ViewFieldItem call and is then reused for the life of the instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        '*  FUNCTION NAME: ViewFields
        '*  DESCRIPTION:
        '*    Contains a collection of the fields that comprise the view
        '*  RETURN CODE:
        '*    Collection of Fields 
        '*  VERSION HISTORY:  added 11/6/2012

        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Lazy build: GetFields runs only on the first access, and later accesses return
                ' the same collection object.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

#End Region

#Region "Views"

        ''' <summary>
        ''' the dbfield object associated with the whichField
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <returns>Dbfield</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Goes through ViewFields so the cache is filled on first use. The assignment only
                ' stores what ViewFields already stored.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' The lookup key is the enum name as a string, which matches the alias passed as
                ' the second argument of each Add in GetFields.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

#End Region

#Region "ViewNames"

        '*  FUNCTION NAME: ViewName  readonly
        '*  DESCRIPTION:
        '*    the view name with table aliases
        '*  VERSION HISTORY:  added 11/6/2012
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' The same shared string answers both TableOrViewName and ViewName.
                Return ViewNameShared
            End Get
        End Property

#End Region

    End Class

    Partial Public Class SubscriberBillingAuthCodeView
        Implements IClsDataDefinition, IClsDatabaseView


        ''' <summary>
        ''' Returns a new properties object on each call, listing the action classes "Subscribers"
        ''' and "BillingAccount" in that order.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim lcProp As MetaSchemaProperties = New MetaSchemaProperties()
            lcProp.ActionClass.Add("Subscribers")
            lcProp.ActionClass.Add("BillingAccount")
            Return lcProp
        End Function


#Region "CreateViewSelectQueryText"

        ''' <summary>
        ''' Builds the SELECT for the authorization code view. The column list is written out here
        ''' from ViewFields rather than through CreateSelectClause.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim authCode As New AuthorizationCode
                Dim billingAcct As New BillingAccount
                Dim billingAccountSubsriberAssoc As New BillingAccountSubscriberAssoc
                Dim subMain As New SubscriberMain

                Dim lcDbField As DBField
                Dim lcField1 As Boolean

                Dim sql As New System.Text.StringBuilder(1500)
                sql.Append("SELECT ")
                ' The flag starts False, so a comma goes before every field except the first.
                ' Three fields give "SELECT f1,f2,f3". The column order is the order of the Add
                ' calls in GetFields.
                For Each lcDbField In ViewFields
                    If lcField1 Then sql.Append(",")
                    sql.Append(lcDbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    lcField1 = True
                Next
                ' Every join in this chain is inner. Only subscribers with an association, an
                ' existing billing account and at least one authorization code on that account
                ' appear. The result has one row per subscriber and code: a subscriber on two
                ' accounts with three codes each yields six rows.
                sql.Append(FROM & subMain.TableName & INNERJOIN)
                sql.Append(billingAccountSubsriberAssoc.TableName & [ON] & subMain.Fn(SubscriberMain.Fields.GUID, True) & EQUAL)
                sql.Append(billingAccountSubsriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, True) & INNERJOIN)
                sql.Append(billingAcct.TableName & [ON] & billingAccountSubsriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, True) & EQUAL)
                sql.Append(billingAcct.Fn(BillingAccount.Fields.GUID, True) & INNERJOIN)
                sql.Append(authCode.TableName & [ON] & billingAcct.Fn(BillingAccount.Fields.GUID, True) & EQUAL)
                sql.Append(authCode.Fn(AuthorizationCode.Fields.BillingAccountGUID, True))
                Return sql.ToString
            End Get
        End Property

#End Region

#Region "Field Access"

        '*  FUNCTION NAME: Fn
        '*  DESCRIPTION:
        '*    get the SQL field name for the member variable
        '*  PARAMETERS:
        '*    whichField as Fields     -- value in Fields enumeration identifying the member variable
        '*  RETURN CODE:
        '*    string that links the member variable to its SQL field name
        '*  VERSION HISTORY:  added 02/24/2016

        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

#End Region

#Region "Enumerations"

        Enum Fields
            GUID
            First_Name
            Last_Name
            User_Name
            Authorization_Code
            AuthCodeGUID
        End Enum

#End Region

#Region "Database View Fields Collection"

        Private m_DbFields As DBFieldCollection

        '*  FUNCTION NAME: ViewFields
        '*  DESCRIPTION:
        '*    Contains a collection of the fields that comprise the view
        '*  RETURN CODE:
        '*    Collection of Fields 
        '*  VERSION HISTORY:  added 09/18/2009

        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other view's GetFields, this one assigns m_DbFields itself as well as
        ''' returning it. Calling it again replaces the cached collection with a new one.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim authCode As New AuthorizationCode
            Dim subMain As New SubscriberMain
            m_DbFields = New DBFieldCollection
            ' The subscriber key is the only column given an explicit type here, System.Guid.
            m_DbFields.Add(New DBField(subMain.TableName, subMain.Fn(SubscriberMain.Fields.GUID), Fields.GUID.ToString(), GetType(System.Guid)))
            m_DbFields.Add(New DBField(subMain.TableName, subMain.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString()))
            m_DbFields.Add(New DBField(subMain.TableName, subMain.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString()))
            m_DbFields.Add(New DBField(subMain.TableName, subMain.Fn(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString()))
            m_DbFields.Add(New DBField(authCode.TableName, authCode.Fn(AuthorizationCode.Fields.Authorization_Code), Fields.Authorization_Code.ToString()))
            ' The authorization code's GUID is aliased AuthCodeGUID. Otherwise two view columns
            ' would share the name GUID and the collection key for the subscriber key would clash.
            m_DbFields.Add(New DBField(authCode.TableName, authCode.Fn(AuthorizationCode.Fields.GUID), Fields.AuthCodeGUID.ToString()))
            Return m_DbFields
        End Function

        '*  FUNCTION NAME: ViewFieldItem
        '*  DESCRIPTION:
        '*    the dbfield object associated with the whichField
        '*  PARAMETERS:
        '*    whichField as string
        '*  RETURN CODE:
        '*    Dbfield
        '*  VERSION HISTORY:  added 09/18/2009
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Fills the cache through ViewFields on first use, then looks up the column by
                ' enum name.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

#End Region

#Region "ViewNames"

        '*  FUNCTION NAME: ViewName  readonly
        '*  DESCRIPTION:
        '*    the view name with table aliases
        '*  VERSION HISTORY:  added 02/24/2016
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Both interface members return this shared view name.
                Return ViewNameShared
            End Get
        End Property

#End Region

    End Class

    Partial Public Class SubscriberMainView
        Implements IClsDataDefinition, IClsDatabaseView

        ''' <summary>
        ''' Same pair of action classes as the authorization code view, built fresh on each call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim lcProp As MetaSchemaProperties = New MetaSchemaProperties()
            lcProp.ActionClass.Add("Subscribers")
            lcProp.ActionClass.Add("BillingAccount")
            Return lcProp

        End Function

#Region "CreateViewSelectQueryText"

        ''' <summary>
        ''' Builds the SELECT for the subscriber view: the ViewFields columns, then SubscriberMain
        ''' outer-joined to OrgData and inner-joined to Site.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim main As New SubscriberMain
                Dim siteData As New Site
                Dim org As New OrgData

                Dim lcField As DBField
                Dim lcSelectField1 As Boolean

                Dim Sql As New System.Text.StringBuilder(1500)

                Sql.Append("SELECT ")
                ' Same comma logic as the other views: the flag is set after the first field, so
                ' only later fields get a leading comma.
                For Each lcField In ViewFields
                    If lcSelectField1 Then
                        Sql.Append(",")
                    End If

                    Sql.Append(lcField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    lcSelectField1 = True
                Next

                ' The organization join is outer, so subscribers without a matching organization
                ' stay with null organization columns. The Site join that follows is inner, so
                ' subscribers whose SiteGUID matches no Site row are dropped.
                Sql.Append(FROM & main.TableName & " LEFT OUTER JOIN ")
                Sql.Append(org.TableName & [ON] & org.Fn(OrgData.Fields.GUID, True) & EQUAL)
                Sql.Append(main.Fn(SubscriberMain.Fields.OrganizationGUID, True) & INNERJOIN)
                Sql.Append(siteData.TableName & [ON] & siteData.Fn(Site.Fields.GUID, True) & EQUAL)
                Sql.Append(main.Fn(SubscriberMain.Fields.SiteGUID, True))

                Return Sql.ToString
            End Get
        End Property

#End Region

#Region "Field Access"

        ''' <summary>
        ''' This view's Fn has no view-name option and always returns the bare enum name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

#End Region

#Region "Database View Fields Collection"

        ''' <summary>
        ''' Cache for this view's column list, null until ViewFields first builds it.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        '*  FUNCTION NAME: ViewFields
        '*  DESCRIPTION:
        '*    Contains a collection of the fields that comprise the view
        '*  RETURN CODE:
        '*    Collection of Fields 
        '*  VERSION HISTORY:  added 02/24/2016

        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built once on first access through GetFields, then returned unchanged on every
                ' later call.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

#End Region

    End Class

End Class

End Namespace
