' Reduces the consolidated account list to one precedence level per account. For each account GUID
' it finds the lowest Precedence in AccountConsolidatedList and keeps only the rows at that level.
' Column names are taken from AccountConsolidatedList, and the field definitions are reused from
' AccountByTCOAndSubscriber.
Imports Unique.Meta.DBSchema
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Public Class AccountTCOResolved
        Inherits BaseAccountConsolidation
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Names Subscribers and BillingAccount as the action classes, in that order.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties

            metaProperties.ActionClass.Add("Subscribers")
            metaProperties.ActionClass.Add("BillingAccount")

            Return metaProperties
    End Function

        ''' <summary>
        ''' Worked case: an account with a subscriber-branch row (0) and an organization-branch row
        ''' (2) gets minPRE 0 in subquery X, so only the subscriber row of F survives the join. An
        ''' account found only through precedence-2 branches keeps all of its precedence-2 rows.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sql As New System.Text.StringBuilder

                Dim acctConsolidatedList As New AccountConsolidatedList
                Dim viewName As String = acctConsolidatedList.ViewName
                ' The default property of AccountConsolidatedList returns a column name string for
                ' each field. These names are used both in the outer select and in the grouping
                ' subquery.
                Dim strAccountGuid As String = acctConsolidatedList(BaseAccountConsolidation.Fields.GUID)
                Dim strAccountNumber As String = acctConsolidatedList(BaseAccountConsolidation.Fields.Account_Number)
                Dim strSubscriber As String = acctConsolidatedList(BaseAccountConsolidation.Fields.Subscriber)
                Dim strSubscriberGuid As String = acctConsolidatedList(BaseAccountConsolidation.Fields.SubscriberGUID)
                Dim strTCOGuid As String = acctConsolidatedList(BaseAccountConsolidation.Fields.TCOGuid)
                Dim strOrgName As String = acctConsolidatedList(BaseAccountConsolidation.Fields.Organization_Name)
                Dim strSite As String = acctConsolidatedList(BaseAccountConsolidation.Fields.Site)


                ' Only seven columns are output, each qualified with the consolidated view's alias
                ' F, and Precedence itself is not returned.
                sql.Append([SELECT])
                sql.Append("F.").Append(strAccountGuid).Append(",")
                sql.Append("F.").Append(strAccountNumber).Append(",")
                sql.Append("F.").Append(strSubscriber).Append(",")
                sql.Append("F.").Append(strSubscriberGuid).Append(",")
                sql.Append("F.").Append(strTCOGuid).Append(",")
                sql.Append("F.").Append(strOrgName).Append(",")
                sql.Append("F.").Append(strSite)

                sql.Append(FROM)

                ' Subquery X groups the consolidated view by account GUID and takes the minimum
                ' Precedence as minPRE.
                sql.Append(" ( SELECT ").Append(strAccountGuid).Append(",min(Precedence)  AS minPRE FROM ")
                sql.Append(viewName)
                sql.Append(GROUPBY)
                sql.Append(strAccountGuid)
                sql.Append(")  AS X")

                sql.Append(INNERJOIN)
                sql.Append(viewName)
                ' The join matches on both the account GUID and Precedence equal to minPRE, which
                ' filters out higher-precedence rows of the same account.
                sql.Append(" AS F ON F.").Append(strAccountGuid).Append(" = X.").Append(strAccountGuid)
                sql.Append([AND])
                sql.Append("F.Precedence = X.minPRE;")

                Return sql.ToString
            End Get
        End Property


        ''' <summary>
        ''' Field definitions are taken from a fresh AccountByTCOAndSubscriber instead of being
        ''' built here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim acctbyTCOAndSub As New AccountByTCOAndSubscriber
            Return acctbyTCOAndSub.ViewFields

        End Function

        ''' <summary>
        ''' Built lazily from GetFields on first use, then returned from the cache.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If Me.m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BaseAccountConsolidation.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

#Region "Overrides"
        Public Overrides ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
    End Class
End Class
End Namespace
