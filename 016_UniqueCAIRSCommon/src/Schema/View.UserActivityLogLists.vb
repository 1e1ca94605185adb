' Describes several database views over the user activity log and billing account tables, each as
' a nested class listing the view's columns in a DBFieldCollection and, where present, generating
' the SELECT text that creates the view. ViewFields fills the private m_DbFields from GetFields on
' first read and caches it, and both ViewFieldItem and CreateViewSelectQueryText read through that
' cache. As a result, the order in which GetFields adds fields becomes the column order of the
' generated SELECT. Each query is built as a comma-separated column list, then FROM, then joins
' between the source tables on their GUID columns. GetMetaProperties returns a new
' MetaSchemaProperties carrying fixed ActionClass names for each view.
Option Strict On
Option Explicit On
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.APIBase
Imports System.Text 
Namespace Schema
Public Partial Class View

#Region " UCE Call Dial Rate Zone List View"
    Partial Class UCECallDialRateZoneList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Cache of this view's column definitions; it stays Nothing until ViewFields or
        ''' ViewFieldItem first reads it and is then reused for the life of the instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

#Region "Public Properties and Methods"

        ''' <summary>
        ''' Gets this Class's Database Fields
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the collection only on first use; later reads return the same instance,
                ' so changes callers make to the returned collection stay in this object.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up one column by its view name, using the enum member's ToString text as the key,
        ''' so enum member names must match the names the fields were registered under.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As UCECallDialRateZoneList.Fields) As DBField
            Get
                ' Filling the cache through ViewFields keeps GetFields as the single place that
                ' populates it.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        '''  Returns the for easy access to data to this view, refeneces a DBSchema constant.
        ''' </summary>
        ''' <returns>View Name</returns>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Both interface members, TableOrViewName and ViewName, report the one shared view
                ' name, so every instance gives the same value.
                Return ViewNameShared
            End Get
        End Property

#End Region


    End Class
#End Region

#Region " Unassigned Sub Billing Accounts List "
    Partial Class UnassignedSubBillingAccounts
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Same lazily filled column cache as the other views, holding this view's four columns.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

#Region "Public Properties and Methods"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, with "Subscribers" then
        ''' "BillingAccount" in its ActionClass list.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim clsSchema As New DBSchema.MetaSchemaProperties
            clsSchema.ActionClass.Add("Subscribers")
            clsSchema.ActionClass.Add("BillingAccount")
            Return clsSchema
        End Function


        ''' <summary>
        '''  Builds the SELECT query that creates the View
        ''' </summary>
        ''' <param name="databaseType">Current database platform</param>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim clsLog As New UserActivityLog
                ' clsLogSummary supplies the BillingAccount table and column names and clsLogData
                ' the BillingAccountSubscriberAssoc ones used in the FROM, join and WHERE below.
                Dim clsLogSummary As New BillingAccount
                Dim clsLogData As New BillingAccountSubscriberAssoc

                ' 1500 is only the starting capacity; the builder grows if the query text is
                ' longer.
                Dim clsQuery As New StringBuilder(1500)

                clsQuery.Append("SELECT ")
                Dim pubField As DBField
                Dim blnNeedsComma As Boolean

                ' blnNeedsComma starts False, so only columns after the first get a leading comma:
                ' for fields A, B and C the text becomes "SELECT A,B,C".
                For Each pubField In ViewFields
                    If blnNeedsComma Then clsQuery.Append(",")

                    ' Each field renders its own SQL fragment for databaseType, which keeps
                    ' platform differences inside DBField rather than in this loop.
                    clsQuery.Append(pubField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    blnNeedsComma = True
                Next

                clsQuery.Append(FROM)

                ' Here the left table is written directly after FROM, and the join call that
                ' follows gets no trailing True argument, unlike the first join in the activity
                ' log views.
                clsQuery.Append(clsLogData.TableName)

                ' Requests a full outer join that pairs each association row with the billing
                ' account whose GUID equals its BillingAccountGUID.
                clsQuery.Append(SQLFullOuterJoin(clsLogData.TableName, clsLogData.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), clsLogSummary.TableName, clsLogSummary.Fn(BillingAccount.Fields.GUID)))

                clsQuery.Append(WHERE)
                ' Keeps only rows whose BillingAccount Account_Type compares equal to "0"; that
                ' same column is exposed in the view under the name Offical.
                clsQuery.Append(SQLExpr(clsLogSummary.Fn(BillingAccount.Fields.Account_Type), "0", False, "=", False, clsLogSummary.TableName, False))

                Return clsQuery.ToString

            End Get
        End Property


        ''' <param name="whichField">Enumerated field name from Schema Class to translate into string</param>
        Public ReadOnly Property Fn(ByVal whichField As UnassignedSubBillingAccounts.Fields) As String
            Get
                ' Returns the enum member's name, for example Fields.SubscriberGUID gives
                ' "SubscriberGUID", which is the view name that column is registered under in
                ' GetFields.
                Return whichField.ToString
            End Get
        End Property


        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Defines the view's four columns, three taken from BillingAccount and SubscriberGUID from
        ''' the association table. It assigns m_DbFields itself as well as returning it, so the
        ''' cache is filled even when this is called directly.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim clsBillingAccountSubscriberAssoc As New BillingAccountSubscriberAssoc
            Dim clsBillingAccount As New BillingAccount

            m_DbFields = New DBFieldCollection()

            ' The order of these Add calls is the column order of the generated SELECT.
            m_DbFields.Add(New DBField(clsBillingAccount.TableName, clsBillingAccount.Fn(BillingAccount.Fields.GUID), UnassignedSubBillingAccounts.Fields.GUID.ToString, GetType(System.Guid)))

            m_DbFields.Add(New DBField(clsBillingAccount.TableName, clsBillingAccount.Fn(BillingAccount.Fields.Account_Number), UnassignedSubBillingAccounts.Fields.Account_Number.ToString, GetType(System.Guid)))

            ' Account_Type is exposed under the view name Offical; the WHERE clause in
            ' CreateViewSelectQueryText filters on this same source column.
            m_DbFields.Add(New DBField(clsBillingAccount.TableName, clsBillingAccount.Fn(BillingAccount.Fields.Account_Type), UnassignedSubBillingAccounts.Fields.Offical.ToString, GetType(System.Boolean)))

            m_DbFields.Add(New DBField(clsBillingAccountSubscriberAssoc.TableName, clsBillingAccountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), UnassignedSubBillingAccounts.Fields.SubscriberGUID.ToString, GetType(System.Guid)))

           
            Return m_DbFields

        End Function


        ''' <summary>
        ''' Same lookup by enum name as the other views; only the enum type differs, which keeps
        ''' callers from asking this view for another view's columns.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As UnassignedSubBillingAccounts.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        '''  Returns the for easy access to data to this view, refeneces a DBSchema constant.
        ''' </summary>
        ''' <returns>View Name</returns>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


    End Class
#End Region

#Region " User Activity Log List View "
    Partial Class UserActivityLogList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Private m_DbFields As DBFieldCollection

#Region "Public Properties and Methods"

        ''' <summary>
        ''' Creates a new MetaSchemaProperties on each call whose only action class is "Users".
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim clsSchema As New DBSchema.MetaSchemaProperties
            clsSchema.ActionClass.Add("Users")

            Return clsSchema
        End Function

        ''' <summary>
        '''  Builds the SELECT query that creates the View
        ''' </summary>
        ''' <param name="databaseType">Current database platform</param>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These instances only supply table and column names for the four source tables:
                ' log, primary record, action definitions and users.
                Dim clsLogPrimaryRecord As New UserActivityLogPrimaryRecord
                Dim clsLog As New UserActivityLog
                Dim clsActionName As New ActionKeyDefinition
                Dim clsUser As New UserLookup

                Dim clsQuery As New StringBuilder(1500)

                clsQuery.Append("SELECT ")
                Dim pubField As DBField
                Dim blnNeedsComma As Boolean

                ' Same comma handling as the other views, but one column is generated differently
                ' from the rest.
                For Each pubField In ViewFields
                    If blnNeedsComma Then clsQuery.Append(",")
                    ' Security_Check_Successful has no source table or column, so it is recognised
                    ' by its view name and emitted through CreateViewFieldAsBit instead of the
                    ' normal field rendering.
                    If pubField.NameInView = Fn(UserActivityLogList.Fields.Security_Check_Successful) Then
                        clsQuery.Append(CreateViewFieldAsBit(pubField.NameInView, True))
                    Else
                        clsQuery.Append(pubField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If

                    blnNeedsComma = True
                Next

                clsQuery.Append(FROM)
                ' The log table drives the query. A left outer join to
                ' UserActivityLogPrimaryRecord on LogGUID keeps log entries with no primary
                ' record, and Name_Or_Number is empty for those rows. The trailing True is passed
                ' only on this first join, where no table name has been written after FROM.
                clsQuery.Append(SQLLeftOuterJoin(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.GUID), clsLogPrimaryRecord.TableName, clsLogPrimaryRecord.Fn(UserActivityLogPrimaryRecord.Fields.LogGUID), True))

                ' Inner join: a log row whose ActionGUID matches no ActionKeyDefinition GUID drops
                ' out of the view.
                clsQuery.Append(SQLInnerJoin(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.ActionGUID), clsActionName.TableName, clsActionName.Fn(ActionKeyDefinition.Fields.GUID)))

                ' Inner join again, so log rows whose UserGUID matches no UserLookup row are
                ' excluded as well.
                clsQuery.Append(SQLInnerJoin(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.UserGUID), clsUser.TableName, clsUser.Fn(UserLookup.Fields.GUID)))
                Return clsQuery.ToString
            End Get
        End Property


        ''' <summary>
        '''  Converts the specified Enum field into its corresponding String value.  
        '''  This method avoids the use of hard-coded strings in the code that calls this method.
        ''' </summary>
        ''' <param name="whichField">Enumerated field name from this class's Fields enum to translate into string</param>
        Public ReadOnly Property Fn(whichField As UserActivityLogList.Fields) As String
            Get
                ' Gives the name a column carries in this view, which is also the key
                ' ViewFieldItem and the Security_Check_Successful test compare against.
                Return whichField.ToString
            End Get
        End Property


        ''' <summary>
        ''' Lazily filled cache shared by ViewFieldItem and CreateViewSelectQueryText.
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
        ''' Registers twelve columns: user name fields, the primary record's Name_Or_Number, log
        ''' fields, the action name and key, and the Security_Check_Successful flag. It also sets
        ''' m_DbFields directly before returning it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim clsLogPrimaryRecord As New UserActivityLogPrimaryRecord
            Dim clsLog As New UserActivityLog
            Dim clsActionName As New ActionKeyDefinition
            Dim clsUser As New UserLookup

            m_DbFields = New DBFieldCollection


            ' User columns come first, so they open the SELECT list.
            m_DbFields.Add(New DBField(clsUser.TableName, clsUser.Fn(UserLookup.Fields.User_Name), UserActivityLogList.Fields.User_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsUser.TableName, clsUser.Fn(UserLookup.Fields.First_Name), UserActivityLogList.Fields.First_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsUser.TableName, clsUser.Fn(UserLookup.Fields.Last_Name), UserActivityLogList.Fields.Last_Name.ToString, GetType(String)))

            ' Instead of building a new DBField, this hands over the field obtained from
            ' clsLogPrimaryRecord's default indexed property together with the view name
            ' Name_Or_Number.
            m_DbFields.Add(clsLogPrimaryRecord(UserActivityLogPrimaryRecord.Fields.Name_or_Number), UserActivityLogList.Fields.Name_Or_Number.ToString)

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.GUID), UserActivityLogList.Fields.GUID.ToString, GetType(System.Guid)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.UserGUID), UserActivityLogList.Fields.UserGUID.ToString, GetType(System.Guid)))

            m_DbFields.Add(New DBField(clsActionName.TableName, clsActionName.Fn(ActionKeyDefinition.Fields.Action_Name), UserActivityLogList.Fields.Action_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsActionName.TableName, clsActionName.Fn(ActionKeyDefinition.Fields.Action_Key), UserActivityLogList.Fields.Action_Key.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.Activity_Date), UserActivityLogList.Fields.Activity_Date.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.Source), UserActivityLogList.Fields.Source.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.WorkOrderNumber), UserActivityLogList.Fields.WorkOrderNumber.ToString, GetType(String)))

            ' Registered with empty table and column names. Its view name must stay equal to
            ' Fn(Security_Check_Successful), or the query loop would render it through the normal
            ' path with no source column.
            m_DbFields.Add(New DBField(String.Empty, String.Empty, UserActivityLogList.Fields.Security_Check_Successful.ToString(), GetType(Boolean)))

            Return m_DbFields

        End Function


        ''' <summary>
        ''' Resolves one column from the cached collection by the enum member's name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As UserActivityLogList.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        '''  Returns the for easy access to data to this view, refeneces a DBSchema constant.
        ''' </summary>
        ''' <returns>View Name</returns>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


    End Class
#End Region

#Region " User Activity Log Record List View "
    Partial Class UserActivityLogRecordList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Private m_DbFields As DBFieldCollection

#Region "Public Properties and Methods"

        ''' <summary>
        ''' Uses the same single "Users" action class as UserActivityLogList, in a new object on
        ''' every call.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim clsSchema As New DBSchema.MetaSchemaProperties
            clsSchema.ActionClass.Add("Users")

            Return clsSchema
        End Function

        ''' <summary>
        '''  Builds the SELECT query that creates the View
        ''' </summary>
        ''' <param name="databaseType">Current database platform</param>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Name sources for the log, related GUID, action definition and user tables joined
                ' below.
                Dim clsLog As New UserActivityLog
                Dim clsLogRelatedGUID As New UserActivityLogRelatedGUID
                Dim clsActionName As New ActionKeyDefinition
                Dim clsUser As New UserLookup

                Dim clsQuery As New StringBuilder(1500)

                clsQuery.Append("SELECT ")
                Dim pubField As DBField
                Dim blnNeedsComma As Boolean

                ' Every column here goes through the normal field rendering; this view has no
                ' special cases.
                For Each pubField In ViewFields
                    If blnNeedsComma Then clsQuery.Append(",")

                    clsQuery.Append(pubField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

                    blnNeedsComma = True
                Next

                clsQuery.Append(FROM)
                ' Inner join from each log entry to the UserActivityLogRelatedGUID rows whose
                ' LogGUID matches its GUID. This gives one view row per related GUID and leaves
                ' out log entries that have none. As in the other log view, True is passed only on
                ' this first join.
                clsQuery.Append(SQLInnerJoin(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.GUID), clsLogRelatedGUID.TableName, clsLogRelatedGUID.Fn(UserActivityLogRelatedGUID.Fields.LogGUID), True))

                ' Log rows whose ActionGUID matches no ActionKeyDefinition are dropped by this
                ' inner join.
                clsQuery.Append(SQLInnerJoin(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.ActionGUID), clsActionName.TableName, clsActionName.Fn(ActionKeyDefinition.Fields.GUID)))

                ' Log rows whose UserGUID matches no UserLookup row are dropped as well.
                clsQuery.Append(SQLInnerJoin(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.UserGUID), clsUser.TableName, clsUser.Fn(UserLookup.Fields.GUID)))
                Return clsQuery.ToString
            End Get
        End Property


        ''' <summary>
        '''  Converts the specified Enum field into its corresponding String value.  
        '''  This method avoids the use of hard-coded strings in the code that calls this method.
        ''' </summary>
        ''' <param name="whichField">Enumerated field name from this class's Fields enum to translate into string</param>
        Public ReadOnly Property Fn(whichField As UserActivityLogRecordList.Fields) As String
            Get
                ' Returns the enum member's name, which is the column's name in this view and the
                ' key ViewFieldItem uses.
                Return whichField.ToString
            End Get
        End Property


        ''' <summary>
        ''' Lazily filled cache; GetFields runs only while m_DbFields is still Nothing.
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
        ''' Registers ten columns, adding RelatedGUID from the related table and the user's
        ''' Email_Address to the log, action and user fields. The Add order fixes the SELECT column
        ''' order.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim clsLog As New UserActivityLog
            Dim clsLogRelatedGUID As New UserActivityLogRelatedGUID
            Dim clsActionName As New ActionKeyDefinition
            Dim clsUser As New UserLookup

            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.GUID), UserActivityLogRecordList.Fields.GUID.ToString, GetType(System.Guid)))

            ' RelatedGUID is the column that makes each row of this view distinct when a log entry
            ' has several related GUIDs.
            m_DbFields.Add(New DBField(clsLogRelatedGUID.TableName, clsLogRelatedGUID.Fn(UserActivityLogRelatedGUID.Fields.RelatedGUID), UserActivityLogRecordList.Fields.RelatedGUID.ToString, GetType(System.Guid)))

            m_DbFields.Add(New DBField(clsActionName.TableName, clsActionName.Fn(ActionKeyDefinition.Fields.Action_Name), UserActivityLogRecordList.Fields.Action_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsActionName.TableName, clsActionName.Fn(ActionKeyDefinition.Fields.Action_Key), UserActivityLogRecordList.Fields.Action_Key.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.Activity_Date), UserActivityLogRecordList.Fields.Activity_Date.ToString, GetType(System.DateTime)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.UserGUID), UserActivityLogRecordList.Fields.UserGUID.ToString, GetType(System.Guid)))

            m_DbFields.Add(New DBField(clsUser.TableName, clsUser.Fn(UserLookup.Fields.First_Name), UserActivityLogRecordList.Fields.First_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsUser.TableName, clsUser.Fn(UserLookup.Fields.Last_Name), UserActivityLogRecordList.Fields.Last_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsUser.TableName, clsUser.Fn(UserLookup.Fields.Email_Address), UserActivityLogRecordList.Fields.Email_Address.ToString, GetType(String)))

            m_DbFields.Add(New DBField(clsLog.TableName, clsLog.Fn(UserActivityLog.Fields.WorkOrderNumber), UserActivityLogRecordList.Fields.WorkOrderNumber.ToString, GetType(String)))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Same enum-name lookup as the other views, restricted to this view's Fields enum.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As UserActivityLogRecordList.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        '''  Returns the for easy access to data to this view, refeneces a DBSchema constant.
        ''' </summary>
        ''' <returns>View Name</returns>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


    End Class
#End Region

#Region " User Activity Log Deleted Set List View "
    Partial Class UserActivityLogDeletedSetList
        Implements IClsDatabaseView
        Implements IClsDataDefinition


#Region "Public Properties and Methods"

        ''' <summary>
        ''' Returns a new MetaSchemaProperties whose only action class is "Users", the same value
        ''' the two activity log list views return.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

            Dim clsSchema As New DBSchema.MetaSchemaProperties
            ' The action class list holds a single entry for this view.
            clsSchema.ActionClass.Add("Users")
            Return clsSchema

        End Function

#End Region

    End Class
#End Region


End Class

End Namespace
