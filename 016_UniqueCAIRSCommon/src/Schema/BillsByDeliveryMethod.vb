' Lists completed bills with their account's delivery preferences, bill dates and a formatted
' postal code. GetFields builds the column collection into m_DbFields, which ViewFields and
' ViewFieldItem share. CreateViewSelectQueryText removes Zip_Code from that shared collection and
' adds a CASE expression in its place. It then joins account to billed history and to address, and
' filters on Completion_Time. It clears the cache so that the next read rebuilds the full list.
' Two columns come from a literal CAST(NULL AS TINYINT) expression rather than from a table.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
    Partial Public Class View
        Partial Public Class BillsByDeliveryMethod
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition


#Region "Private Variables"
            ''' <summary>
            ''' Cached column list. It is Nothing until ViewFields builds it, and
            ''' CreateViewSelectQueryText resets it to Nothing.
            ''' </summary>
            Private m_DbFields As Unique.Utilities.DBFieldCollection

#End Region
#Region "Public Methods"

            ''' <summary>
            ''' Creates a new properties object on each call, naming the two billing action classes.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim m_Meta As New Meta.DBSchema.MetaSchemaProperties
                m_Meta.ActionClass.Add("BillingAccount")
                m_Meta.ActionClass.Add("BilledAssignmentAccount")

                Return m_Meta
            End Function

#End Region
#Region "Properties"
            ''' <summary>
            ''' Order matters here. The select list and the CASE column come before FROM. The
            ''' account table is joined first, so the address join can refer to its
            ''' BillingAddressGUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances supply table and column names for the joins, the filter and
                    ' the zip expression.
                    Dim adAccount As New BillingAccount
                    Dim adHistory As New BilledHistory
                    Dim adAddress As New Address

                    Dim strSql As New Text.StringBuilder(1024)

                    '   Fields
                    Dim HFields As Utilities.DBFieldCollection = ViewFields
                    ' Zip_Code is left out of the select list because its column is built below
                    ' from two address parts.
                    HFields.Remove(HFields.Item(Fn(Fields.Zip_Code)))
                    strSql.Append(CreateSelectClause(HFields, databaseType))
                    ' HFields is the same object as m_DbFields, so the Remove above changed the
                    ' cache. Setting it to Nothing makes the next ViewFields read rebuild the full
                    ' list with Zip_Code. Without this, Zip_Code would stay missing for later
                    ' callers and for later query builds.
                    m_DbFields = Nothing

                    'create the zip code on the billing account
                    'USE THIS STRING {0} = the zip,  {1} = the plus 4

                    strSql.Append(String.Format(", case when {0} is null then '' when {1} is null then {0} else {0} + '-' + {1} end as {2}", _
                                                adAddress.Fn(Address.Fields.Zip_Postal, True), _
                                                 adAddress.Fn(Address.Fields.ZipPlus4, True), _
                                                 Fn(Fields.Zip_Code)))

                    ' The CASE expression above gives '' when Zip_Postal is null and the bare zip
                    ' when ZipPlus4 is null. Otherwise it joins the two with a hyphen: zip 12345
                    ' with plus-four 6789 gives 12345-6789, and 12345 alone gives 12345.
                    strSql.Append(FROM)
                    ' The inner join gives one row per billed-history record. Accounts with no
                    ' bills do not appear.
                    strSql.Append(SQLInnerJoin(adAccount.TableName, _
                                               adAccount.Fn(BillingAccount.Fields.GUID), _
                                               adHistory.TableName, _
                                               adHistory.Fn(BilledHistory.Fields.BillingAccountGUID), True))
                    ' The left join keeps bills whose account has no billing address found; their
                    ' Zip_Code is then ''.
                    strSql.Append(SQLLeftOuterJoin(adAccount.TableName, _
                                                   adAccount.Fn(BillingAccount.Fields.BillingAddressGUID), _
                                                   adAddress.TableName, _
                                                   adAddress.Fn(Address.Fields.GUID)))
                    ' Only completed bills (Completion_Time set) are listed.
                    strSql.Append(WHERE)
                    strSql.Append(SQLExpr(adHistory.Fn(BilledHistory.Fields.Completion_Time), " IS NOT ", DBNull.Value, GetType(DateTime)))

                    Return strSql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Member names are the view's column names. Zip_Code is computed in the query rather
            ''' than read directly.
            ''' </summary>
            Public Enum Fields
                ''' <summary>
                ''' GetFields adds no column under Unknown, so no column is keyed by it.
                ''' </summary>
                [Unknown]
                [GUID]
                [BilledHistoryGUID]
                [Account_Number]
                [Account_Type]
                [Mail_Delivery_Preference]
                [EMail_Delivery_Preference]
                [Bill_From_Date]
                [Bill_To_Date]
                [Date_Mailed]
                [Date_EMailed]
                [Date_Copied]
                [Last_Delivery_Attempt_Date]
                [Billed_Date]
                [Fiscal_Year]
                [Completion_Time]
                [Due_Date]
                [Zip_Code]
                ' Named by 018 BillExecution's distribution list; no account column holds them.
                [DeliverPreference_Folder]
                [DeliveryPreference]
            End Enum

            ''' <summary>
            ''' Fn(Fields.Zip_Code) gives "Zip_Code", which is both the alias of the CASE column and
            ''' the key removed from the select list. With includeViewName it gives
            ''' "BillsByDeliveryMethod.Zip_Code".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BillsByDeliveryMethod." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Adds every Fields member except Unknown, keyed by member name. No aggregate is set,
            ''' because the query has no grouping.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim adAcct As New BillingAccount
                Dim adHistory As New BilledHistory
                Dim adAddress As New Address

                ' Assigned here and also returned, so ViewFields stores this same object.
                m_DbFields = New Unique.Utilities.DBFieldCollection
                ' GUID is the account's key. BilledHistoryGUID tells apart the several bill rows
                ' of one account.
                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.GUID), Fields.BilledHistoryGUID.ToString)

                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.Mail_Delivery_Preference), Fields.Mail_Delivery_Preference.ToString)
                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.EMail_Delivery_Preference), Fields.EMail_Delivery_Preference.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)

                m_DbFields.Add(adHistory(BilledHistory.Fields.Date_Mailed), Fields.Date_Mailed.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Date_EMailed), Fields.Date_EMailed.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Date_Copied), Fields.Date_Copied.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Last_Delivery_Attempt_Date), Fields.Last_Delivery_Attempt_Date.ToString)

                m_DbFields.Add(adHistory(BilledHistory.Fields.Billed_Date), Fields.Billed_Date.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Completion_Time), Fields.Completion_Time.ToString)
                m_DbFields.Add(adHistory(BilledHistory.Fields.Due_Date), Fields.Due_Date.ToString)
                ' Registers Zip_Postal under the Zip_Code name for its field definition. The query
                ' supplies the actual value.
                m_DbFields.Add(adAddress(Address.Fields.Zip_Postal), Fields.Zip_Code.ToString)
                ' The select text for these two columns is the literal CAST(NULL AS TINYINT) given
                ' here. Byte is the .NET type matching TINYINT's 0 to 255 range.
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS TINYINT)", Fields.DeliverPreference_Folder.ToString, GetType(Byte)))
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS TINYINT)", Fields.DeliveryPreference.ToString, GetType(Byte)))


                Return m_DbFields
            End Function
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built once per cache lifetime. CreateViewSelectQueryText clears m_DbFields,
                    ' so the next read here calls GetFields again.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()

                    Return m_DbFields
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Goes through ViewFields, so after a query build has cleared the cache this
                    ' rebuilds the full list, including Zip_Code.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Instance form of ViewNameShared, serving both interface name members.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
#Region "Custom Business Logic"

#End Region

        End Class
    End Class
End Namespace
