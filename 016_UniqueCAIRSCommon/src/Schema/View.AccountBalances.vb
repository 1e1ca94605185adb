' Defines SQL view schemas over billing-account balances. Each class builds a keyed collection of
' DBField definitions on first request, caches it in m_DbFields, and some classes turn that
' collection into the text of a SELECT. AccountBalanceWithStanding merges fields from several
' sub-views into one collection. The Official and Unofficial Complete views copy those fields, add
' subscriber columns, and replace two placeholder columns with enum-to-text expressions in their
' query. AccountLastStatus groups status rows by account and picks each account's most recently
' requested status through a correlated subquery. Every lookup by enum depends on the member's
' name matching a key in the cached collection, and each lookup fills the cache through ViewFields
' before reading it.
Imports MSSql = Unique.Utilities.MSSql
Imports Unique.Utilities

Imports System
Imports System.Text
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.SqlClient

Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.CoreBase.Interfaces
Imports Unique.CoreBase.DataViews
Imports Unique.Meta
Imports ADO = Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema.Charges
Imports Unique.Cairs.APIBase

Namespace Schema
Partial Public Class View

    Partial Public Class AccountBalanceWithStanding
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition
        ''' <summary>
        ''' Names of the two fields GetFields adds under new keys. The member names are the
        ''' collection keys, so renaming a member changes the key under which the field is stored
        ''' and looked up.
        ''' </summary>
        Public Enum AdditionalFields
            Account_Standing
            Days_In_Paycheckage
        End Enum
        ''' <summary>
        ''' for table-less field, we use override the get property and add the
        ''' ViewName to differentiate them from other table fields with the same
        ''' name. 
        ''' </summary>
        Public ReadOnly Property FnOverdue(ByVal whichField As View.AccountOverdueBalance.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Builds the name from the enum member alone. The AccountOverdueBalance member is
                ' qualified with this view's name, not with AccountOverdueBalance's.
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

#Region "Get Views"
        ''' <summary>
        ''' AccountBalanceWithStanding view
        ''' Get Fleld for AccountBalanceWithStanding view
        ''' </summary>
        ''' <returns>Return fields</returns>
        ''' <remarks></remarks>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' The schema instance is local to this call, and its sub-views supply every field
            ' below.
            Dim sch As New View.AccountBalanceWithStanding.QuerySchema
            Dim nextCol As DBField

            ' PermName takes the name the field has in the sub-view, and TableName takes the
            ' sub-view's name. Each field is then addressed through the sub-view's column rather
            ' than its original table.
            For Each dbfild As DBField In sch.AccountOverdueBalance.ViewFields
                dbfild.PermName = dbfild.NameInView
                dbfild.TableName = sch.AccountOverdueBalance.ViewName
            Next
            For Each dbfild As DBField In sch.AccountLastOverdueActionDetail.ViewFields
                dbfild.PermName = dbfild.NameInView
                dbfild.TableName = sch.AccountLastOverdueActionDetail.ViewName
            Next
            ' Garnish is re-pointed as well because the Account_Standing field below is taken from
            ' it.
            For Each dbfild As DBField In sch.Garnish.ViewFields
                dbfild.PermName = dbfild.NameInView
                dbfild.TableName = sch.Garnish.ViewName
            Next

            ' The result starts as the AccountOverdueBalance sub-view's own collection object, not
            ' a new one, so the Add calls that follow extend that collection.
            m_DbFields = sch.AccountOverdueBalance.ViewFields

            'Account in Paycheckage
            nextCol = sch.Garnish.ViewFieldItem(Schema.View.AccountCurrentOrPaycheckage.Fields.In_Paycheckage)
            ' The In_Paycheckage field from Garnish is reused as Account_Standing. Its type
            ' becomes Byte, and a dropdown manager built over the Standing enum is attached to it.
            Dim dropdown = New DBField.DropdownManagerClass(GetType(Standing))
            nextCol.DataType = GetType(Byte)
            nextCol.DropdownManager = dropdown
            ' Keyed as Account_Standing with no aggregate, so lookups by
            ' AdditionalFields.Account_Standing reach this field.
            m_DbFields.Add(nextCol, AdditionalFields.Account_Standing.ToString, DBField.SqlAggregateType.None)

            ' The Action field of the last overdue-action detail is reused as Days_In_Paycheckage
            ' with Integer type. DropdownManager is cleared so no dropdown from the source field
            ' carries over.
            nextCol = sch.AccountLastOverdueActionDetail.ViewFieldItem(Schema.View.AccountLastOverdueActionDetail.Fields.Action)
            nextCol.DataType = GetType(Integer)
            nextCol.DropdownManager = Nothing
            m_DbFields.Add(nextCol, AdditionalFields.Days_In_Paycheckage.ToString, DBField.SqlAggregateType.None)

            'Pacth Created_Date to use original one not the one from Garnish View
            m_DbFields.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Created_Date))
            ' The collection is also left in m_DbFields, because the function assigns the field as
            ' well as returning it.
            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The first access builds the collection through GetFields. Later accesses return
                ' the same object, so changes made to it by callers persist for this instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up by the AccountDaysPastDue.Fields member name, which resolves only for names
        ''' present in the merged collection.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountDaysPastDue.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' ViewNameShared is the same for every instance. The Fn-style properties prepend it when
        ''' asked to qualify a name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region

    End Class
    Partial Public Class AccountBalanceOfficialComplete
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDependentViews

        ''' <summary>
        ''' The first two members name placeholder columns computed in the query text. The others
        ''' name subscriber and item columns taken from BillingAccountOfficialByNumber.
        ''' </summary>
        Public Enum AdditionalFields
            Current_Account_Standing
            Current_Status
            SubscriberGUID
            Subscriber_First_Name
            Subscriber_Last_Name
            Item_Number_or_Name
            Item_Type
        End Enum

        ''' <summary>
        ''' Builds the query in three parts. First comes the plain select list without the two
        ''' placeholders, then the two placeholders as enum-based expressions, and last a FROM with
        ''' an inner join of the two source views.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim stand As New AccountBalanceWithStanding
                Dim billOff As New BillingAccountOfficialByNumber
                Dim sb As New StringBuilder(1024)
                ' Fetched from this view's own collection, which the lookup builds if it is still
                ' empty.
                Dim standingField As DBField = Me.AdditionalViewFieldItem(AdditionalFields.Current_Account_Standing)
                Dim statusField As DBField = Me.AdditionalViewFieldItem(AdditionalFields.Current_Status)
                Dim excludedFields As New Unique.Utilities.DBFieldCollection
                excludedFields.Add(standingField)
                excludedFields.Add(statusField)

                ' The placeholders are excluded here because they have no source column. They are
                ' appended below as expressions after a separating comma.
                sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType, excludedFields, Nothing, False, False, Nothing))
                sb.Append(",")
                ' Current_Account_Standing is written from the bare Account_Standing column and
                ' the Standing enum, with "(unknown)" passed as the fallback text.
                ADO.CreateViewFieldFromEnum(sb, standingField.NameInView, Me.FnStanding(AccountBalanceWithStanding.AdditionalFields.Account_Standing, False), GetType(AccountBalanceWithStanding.Standing), "(unknown)")
                sb.Append(",")
                ' Current_Status is written the same way from the bare Status column and the
                ' BillingAccount Status enum.
                ADO.CreateViewFieldFromEnum(sb, statusField.NameInView, Me.Fn(AccountDaysPastDue.Fields.Status, False), GetType(DTO.Table.BillingAccount.Status), "(unknown)")
                sb.Append(FROM)
                ' The inner join on GUID keeps only accounts present in both views. An account
                ' missing from BillingAccountOfficialByNumber does not appear in this view.
                sb.Append(ADO.SQLInnerJoin(stand.ViewName, stand.Fn(AccountDaysPastDue.Fields.GUID, False), billOff.ViewName, billOff.Fn(BillingAccountOfficialByNumber.Fields.GUID, False), True, Nothing, False))
                Return sb.ToString
            End Get
        End Property

        Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As View.AccountBalanceOfficialComplete.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Resolves only AccountOverdueBalance names that were copied in through
        ''' AccountBalanceWithStanding's fields, whose collection starts from
        ''' AccountOverdueBalance's.
        ''' </summary>
        Public ReadOnly Property OverdueViewFieldItem(ByVal whichField As View.AccountOverdueBalance.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Works when the copied field's NameInView equals the enum member name, because GetFields
        ''' keys the copied fields by NameInView.
        ''' </summary>
        Public ReadOnly Property StandingViewFieldItem(ByVal whichField As View.AccountBalanceWithStanding.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Official Account Balance for Mass changing Standing or Status
        ''' Get field in BilledAssignmentAccount view
        ''' </summary>
        ''' <returns>Return Field</returns>
        ''' <remarks></remarks>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Utility.UpdateDbFieldsToReferenceCurrentTable is applied to both sources before any
            ' field is taken from them.
            Dim stand As AccountBalanceWithStanding = New AccountBalanceWithStanding
            Dim billOff As New BillingAccountOfficialByNumber
            Utility.UpdateDbFieldsToReferenceCurrentTable(stand)
            Utility.UpdateDbFieldsToReferenceCurrentTable(billOff)
            ' Starts from a fresh collection, unlike AccountBalanceWithStanding, which extends a
            ' sub-view's collection.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' Each field of the standing view is added again under its NameInView as the key.
            For Each field As DBField In stand.ViewFields
                m_DbFields.Add(field, field.NameInView)
            Next
            ' These placeholders have empty first two arguments and String type, and no source
            ' column. CreateViewSelectQueryText excludes them and writes computed expressions in
            ' their place.
            m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, String.Empty, AdditionalFields.Current_Account_Standing.ToString, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, String.Empty, AdditionalFields.Current_Status.ToString, GetType(String)))
            ' The subscriber and item fields from billOff are keyed by AdditionalFields names, so
            ' AdditionalViewFieldItem finds them.
            m_DbFields.Add(billOff.ViewFieldItem(BillingAccountOfficialByNumber.Fields.SubscriberGUID), AdditionalFields.SubscriberGUID.ToString)
            m_DbFields.Add(billOff.ViewFieldItem(BillingAccountOfficialByNumber.Fields.Subscriber_First_Name), AdditionalFields.Subscriber_First_Name.ToString)
            m_DbFields.Add(billOff.ViewFieldItem(BillingAccountOfficialByNumber.Fields.Subscriber_Last_Name), AdditionalFields.Subscriber_Last_Name.ToString)
            m_DbFields.Add(billOff.ViewFieldItem(BillingAccountOfficialByNumber.Fields.Item_Number_or_Name), AdditionalFields.Item_Number_or_Name.ToString)
            m_DbFields.Add(billOff.ViewFieldItem(BillingAccountOfficialByNumber.Fields.Item_Type), AdditionalFields.Item_Type.ToString)

            Return m_DbFields
        End Function
        ''' <summary>
        ''' Format field name for View fieldsX()
        ''' </summary>
        ''' <param name="whichfield">choose Additional field that belong to View</param>
        ''' <param name="includeViewName">Option of Viewname</param>
        ''' <returns>Field name from AdditionalFields</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property FnAdditional(ByVal whichfield As View.AccountBalanceOfficialComplete.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Example: FnAdditional(Current_Status, True) returns ViewName &
                ' ".Current_Status", and with False it returns just "Current_Status".
                If includeViewName Then
                    Return Me.ViewName & "." & whichfield.ToString
                Else
                    Return whichfield.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' For table-less field, we use override the get property and add the
        ''' ViewName to differentiate them from other table fields with the same
        ''' name. 
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As AccountDaysPastDue.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Takes names from AccountDaysPastDue.Fields but qualifies them with this view's
                ' name. CreateViewSelectQueryText calls it with False to get the bare Status
                ' column.
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' For table-less field, we use override the get property and add the
        ''' ViewName to differentiate them from other table fields with the same
        ''' name. 
        ''' </summary>
        Public ReadOnly Property FnOverdue(ByVal whichField As View.AccountOverdueBalance.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' For table-less field, we use override the get property and add the
        ''' ViewName to differentiate them from other table fields with the same
        ''' name. 
        ''' </summary>
        Public ReadOnly Property FnStanding(ByVal whichField As AccountBalanceWithStanding.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' With False this gives the bare Account_Standing column name, which is the source
                ' of the standing expression in the query.
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' Return DBField that relate to Standing view
        ''' Official Account Balance for Mass changing Standing or Status
        ''' </summary>
        ''' <returns>Return Field</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

            Get
                ' Built once per instance through GetFields and then cached.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountDaysPastDue.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Lists the two views read by CreateViewSelectQueryText, as new instances on each call.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim lst As New List(Of IClsDatabaseView)
            lst.Add(New View.AccountBalanceWithStanding)
            lst.Add(New View.BillingAccountOfficialByNumber)
            Return lst
        End Function

        ''' <summary>
        ''' Each call returns a new MetaSchemaProperties carrying the two action class names.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim meta As New Unique.Meta.DBSchema.MetaSchemaProperties

            meta.ActionClass.Add("BillingAccount")
            meta.ActionClass.Add("BilledAssignmentAccount")

            Return meta
        End Function
    End Class
    Partial Public Class AccountBalanceUnofficialComplete
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDependentViews

        ''' <summary>
        ''' Open_Date and Close_Date are columns computed by correlated subqueries. The subscriber
        ''' columns come from the association and subscriber tables.
        ''' </summary>
        Public Enum AdditionalFields
            Current_Account_Standing
            Current_Status
            SubscriberGUID
            Subscriber_First_Name
            Subscriber_Last_Name
            Open_Date
            Close_Date
        End Enum

        ''' <summary>
        ''' Has the same select list structure as the official view, but the FROM chains left outer
        ''' joins through the association table to the subscriber table.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim stand As New AccountBalanceWithStanding
                Dim tblAssoc As New BillingAccountSubscriberAssoc
                Dim tblSubscriber As New SubscriberMain
                Dim sb As New StringBuilder(1024)
                Dim standingField As DBField = Me.AdditionalViewFieldItem(AdditionalFields.Current_Account_Standing)
                Dim statusField As DBField = Me.AdditionalViewFieldItem(AdditionalFields.Current_Status)
                Dim excludedFields As New Unique.Utilities.DBFieldCollection
                excludedFields.Add(standingField)
                excludedFields.Add(statusField)

                sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType, excludedFields, Nothing, False, False, Nothing))
                sb.Append(",")
                ADO.CreateViewFieldFromEnum(sb, standingField.NameInView, Me.FnStanding(AccountBalanceWithStanding.AdditionalFields.Account_Standing, False), GetType(AccountBalanceWithStanding.Standing), "(unknown)")
                sb.Append(",")
                ADO.CreateViewFieldFromEnum(sb, statusField.NameInView, Me.Fn(AccountDaysPastDue.Fields.Status, False), GetType(DTO.Table.BillingAccount.Status), "(unknown)")
                sb.Append(FROM)
                ' The left outer join keeps every row of the standing view even when no
                ' association row exists. In that case the subscriber columns are NULL.
                sb.Append(ADO.SQLLeftOuterJoin(stand.ViewName, stand.Fn(AccountDaysPastDue.Fields.GUID, False), tblAssoc.TableName, tblAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, False), True, Nothing))
                ' The chain continues from the association table to SubscriberMain. An account
                ' with several association rows appears once per row.
                sb.Append(ADO.SQLLeftOuterJoin(tblAssoc.TableName, tblAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, False), tblSubscriber.TableName, tblSubscriber.Fn(SubscriberMain.Fields.GUID, False), False, Nothing))
                Return sb.ToString
            End Get
        End Property

        Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As View.AccountBalanceUnofficialComplete.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property OverdueViewFieldItem(ByVal whichField As View.AccountOverdueBalance.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property StandingViewFieldItem(ByVal whichField As View.AccountBalanceWithStanding.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Also supplies the alias written after "as" inside the Open_Date and Close_Date
        ''' subqueries.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichfield As View.AccountBalanceUnofficialComplete.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & whichfield.ToString
                Else
                    Return whichfield.ToString
                End If
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal whichField As AccountDaysPastDue.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        Public ReadOnly Property FnOverdue(ByVal whichField As View.AccountOverdueBalance.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        Public ReadOnly Property FnStanding(ByVal whichField As AccountBalanceWithStanding.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' 2011-04-20 Task#0013653
        ''' son account balance screen need the following fields:
        ''' Open_Date - when the account was created
        ''' Close_Date - the Pending_Close status was applied / when the account was not paid 
        ''' in time for agreed upon payment Subscriber and account information
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' All three sources are passed to Utility.UpdateDbFieldsToReferenceCurrentTable before
            ' their fields are read.
            Dim stand As View.AccountBalanceWithStanding = New AccountBalanceWithStanding
            Dim tblAssoc As BillingAccountSubscriberAssoc = New BillingAccountSubscriberAssoc()
            Dim tblSubscriber As SubscriberMain = New SubscriberMain()
            Utility.UpdateDbFieldsToReferenceCurrentTable(stand)
            Utility.UpdateDbFieldsToReferenceCurrentTable(tblAssoc)
            Utility.UpdateDbFieldsToReferenceCurrentTable(tblSubscriber)
            m_DbFields = New Unique.Utilities.DBFieldCollection

            ' Each standing-view field is keyed by its NameInView, as in the official view.
            For Each field As DBField In stand.ViewFields
                m_DbFields.Add(field, field.NameInView)
            Next

            m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, String.Empty, AdditionalFields.Current_Account_Standing.ToString, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, String.Empty, AdditionalFields.Current_Status.ToString, GetType(String)))
            ' The subscriber GUID comes from the association table and the names from
            ' SubscriberMain, which are the same tables joined in the query text.
            m_DbFields.Add(tblAssoc(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), AdditionalFields.SubscriberGUID.ToString)
            m_DbFields.Add(tblSubscriber(SubscriberMain.Fields.First_Name), AdditionalFields.Subscriber_First_Name.ToString)
            m_DbFields.Add(tblSubscriber(SubscriberMain.Fields.Last_Name), AdditionalFields.Subscriber_Last_Name.ToString)
            ' Open_Date and Close_Date carry their subquery text in the second constructor
            ' argument, where the placeholders above pass an empty string. Both fields have Date
            ' type.
            m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, GetFields_OpenDate(), AdditionalFields.Open_Date.ToString, GetType(Date)))
            m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, GetFields_CloseDate(), AdditionalFields.Close_Date.ToString, GetType(Date)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Open Date is the date when the account was created
        ''' </summary>
        Private Function GetFields_OpenDate() As String
            ' These instances are used only to supply table, view and column names for the
            ' subquery text.
            Dim objStatusMgmt As New AccountStatusManagement
            Dim tblAccount As New AccountBalanceWithStanding
            Dim sql As String
            ' Correlated subquery that returns the earliest Date_Applied among this account's status
            ' rows with status value 0. The account GUID is qualified with the
            ' AccountBalanceWithStanding view name so that it binds to the outer row of the FROM
            ' built in CreateViewSelectQueryText. No matching row gives NULL, and several matching
            ' rows give the earliest date.
            sql = String.Format("(select min({0}) as {1} 
                                from {2} 
                                where {3} = {4} 
                                and {5}={6})",
                                objStatusMgmt.Fn(AccountStatusManagement.Fields.Date_Applied), Me.FnAdditional(AdditionalFields.Open_Date),
                                objStatusMgmt.TableName,
                                objStatusMgmt.Fn(AccountStatusManagement.Fields.BillingAccountGUID), tblAccount.Fn(AccountDaysPastDue.Fields.GUID, True),
                                objStatusMgmt.Fn(AccountStatusManagement.Fields.Status), 0)

            ' Collapses every run of whitespace, including the line breaks of the multi-line
            ' literal, into one space. For example, "as Open_Date" followed by a newline and
            ' indentation before "from" becomes "as Open_Date from".
            Return System.Text.RegularExpressions.Regex.Replace(sql, "\s+", " ")
        End Function

        ''' <summary>
        ''' The Close Date is the date when the Pending_Close status 
        ''' was applied / when the account was not paid in time for agreed upon payment
        ''' </summary>
        Private Function GetFields_CloseDate() As String
            ' Selects the latest Date_Applied among the account's status rows with status value 2.
            ' The outer view row's own Status must also be 2.
            Dim objStatusMgmt As New AccountStatusManagement
            Dim tblAccount As New AccountBalanceWithStanding
            Dim sql As String
            ' Example: the outer Status is 2 and status rows with value 2 were applied on two
            ' dates, so the later date is returned. Any other outer Status makes the last
            ' condition false for every row, so MAX gives NULL. The same happens when the account
            ' has no rows with value 2.
            sql = String.Format("(select max({0}) as {1} 
                                from {2} 
                                where {3} = {4}
                                and {5}={6} 
                                and {7}={8})",
                                objStatusMgmt.Fn(AccountStatusManagement.Fields.Date_Applied), Me.FnAdditional(AdditionalFields.Close_Date),
                                objStatusMgmt.TableName,
                                objStatusMgmt.Fn(AccountStatusManagement.Fields.BillingAccountGUID), tblAccount.Fn(AccountDaysPastDue.Fields.GUID, True),
                                objStatusMgmt.Fn(AccountStatusManagement.Fields.Status), 2,
                                tblAccount.Fn(AccountDaysPastDue.Fields.Status, True), 2)

            ' Collapses whitespace the same way as the Open_Date subquery.
            Return System.Text.RegularExpressions.Regex.Replace(sql, "\s+", " ")
        End Function

        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountDaysPastDue.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Only the standing view is listed. The other two sources are tables referenced through
        ''' TableName.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim lst As New List(Of IClsDatabaseView)
            lst.Add(New View.AccountBalanceWithStanding)
            Return lst
        End Function

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim meta As New Unique.Meta.DBSchema.MetaSchemaProperties

            meta.ActionClass.Add("BillingAccount")
            meta.ActionClass.Add("BilledAssignmentAccount")

            Return meta
        End Function
    End Class
    ''' <summary>
    ''' Last Status applied for this Account.
    ''' This view is used join other Account view to get Last Status - Change History Subgrid.
    ''' </summary>
    Partial Public Class AccountLastStatus
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

#Region "Get Views"

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Builds a query grouped by account over AccountStatusManagement. The status column is
        ''' produced by a correlated subquery rather than read directly.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim tblStatusMgmt As New AccountStatusManagement
                ' This account GUID name is unqualified, so inside the subquery it binds to the
                ' aliased inner copy. The table-qualified name binds to the outer query's row.
                Dim accountGuidField As String = tblStatusMgmt.Fn(AccountStatusManagement.Fields.BillingAccountGUID, False)
                Dim sb As New StringBuilder(1024)
                ' Status is excluded from the plain select list because the subquery below
                ' supplies it.
                Dim statusField As DBField = Me.ViewFieldItem(AccountLastStatus.Fields.Status)
                Dim excludedFields As New Unique.Utilities.DBFieldCollection
                excludedFields.Add(statusField)

                sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType, excludedFields, Nothing, False, False, Nothing))
                sb.Append(",")
                ' TOP (1) keeps the subquery to a single value when several of the account's rows
                ' share the latest Date_Requested.
                sb.Append("(SELECT TOP (1) ")
                sb.Append(statusField.PermName)
                sb.Append(FROM)
                sb.Append(tblStatusMgmt.TableName)
                ' The inner copy is aliased as the table name plus "_1". Names qualified with the
                ' plain table name then refer to the outer FROM.
                sb.Append([AS])
                sb.Append(tblStatusMgmt.TableName)
                sb.Append("_1 ")
                sb.Append(WHERE)
                sb.Append(ADO.SQLCompareFieldExpr(accountGuidField, tblStatusMgmt.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True), "", "=", "", False))
                sb.Append([AND])
                ' MAX over the outer qualified column is an aggregate of the outer group, the
                ' largest Date_Requested among the account's rows that pass the outer filter.
                ' Example: applied rows requested on days 3 and 7 give 7, so the status of a row
                ' requested on day 7 is returned.
                sb.Append(ADO.SQLCompareFieldExpr(tblStatusMgmt.Fn(AccountStatusManagement.Fields.Date_Requested, False), "MAX(" & tblStatusMgmt.Fn(AccountStatusManagement.Fields.Date_Requested, True) & ")", "", "=", "", False))
                sb.Append(") AS ")
                sb.Append(statusField.NameInView)
                sb.Append(FROM)
                sb.Append(tblStatusMgmt.TableName)
                ' Only rows with a non-null Date_Applied form groups and feed the MAX. An account
                ' with no applied status row produces no row in this view.
                sb.Append(WHERE)
                sb.Append(tblStatusMgmt.Fn(AccountStatusManagement.Fields.Date_Applied, False))
                sb.Append(" IS NOT NULL ")
                ' The GROUP BY is built from ViewFields, where GetFields marks the account GUID,
                ' and no other field, with the Group aggregate.
                sb.Append(View.CreateGroupByClause(Me.ViewFields, databaseType, Nothing))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' AccountLastStatus view
        ''' Get fields for AccountLastStatus view
        ''' </summary>
        ''' <returns>Return fields</returns>
        ''' <remarks></remarks>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection

            Dim tblStatusMgmt As New AccountStatusManagement

            m_DbFields = New Unique.Utilities.DBFieldCollection
            With m_DbFields
                ' BillingAccountGUID is exposed as GUID and marked Group. Status is added without
                ' an aggregate, and the query replaces it with the subquery.
                .Add(tblStatusMgmt(AccountStatusManagement.Fields.BillingAccountGUID), AccountLastStatus.Fields.GUID.ToString, DBField.SqlAggregateType.Group)
                .Add(tblStatusMgmt(AccountStatusManagement.Fields.Status), AccountLastStatus.Fields.Status.ToString)
            End With

            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields before the lookup by member name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountLastStatus.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Qualifies AccountLastStatus field names with this view's name when includeViewName is
        ''' True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As AccountLastStatus.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

            Dim meta As New Unique.Meta.DBSchema.MetaSchemaProperties

            meta.ActionClass.Add("BillingAccount")
            meta.ActionClass.Add("BilledAssignmentAccount")

            Return meta
        End Function
#End Region
    End Class
    Partial Public Class AccountStatusManagementList
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns the same two action class names as the other views in this file.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

            Dim meta As New Unique.Meta.DBSchema.MetaSchemaProperties

            meta.ActionClass.Add("BillingAccount")
            meta.ActionClass.Add("BilledAssignmentAccount")

            Return meta
        End Function
    End Class

End Class
End Namespace
