' Defines a global-search view with one row per BillingAccount, giving the account's own columns,
' its billing address and its category name. GetFields builds the column list with aliases from
' Fn, and ViewFields caches it in m_DbFields. CreateViewSelectQueryText builds the SELECT from
' that cache and adds the two joins that supply the address and category columns. ViewFieldItem
' finds columns by the same member names.
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch

Namespace Schema
Partial Public Class View

    Partial Public Class GlobalSearchBillingAccount
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member name is both a column alias and a ViewFieldItem key. Acct_Misc_01 and
        ''' Acct_Misc_02 appear in the view under the User_Miscellaneous names, not their table
        ''' names.
        ''' </summary>
        Public Enum Fields
            PrimarySearchField_Account_Number
            SecondarySearchField_Mail_Delivery_Preference
            SecondarySearchField_EMail_Delivery_Preference
            SecondarySearchField_User_Miscellaneous_1
            SecondarySearchField_User_Miscellaneous_2

            ''' <summary>
            ''' The view's only date column, taken from the account's Created_Date.
            ''' </summary>
            DateSearchField_Created_Date

            SecondarySearchField_Address_Label
            SecondarySearchField_Street
            SecondarySearchField_City
            SecondarySearchField_State_Province
            SecondarySearchField_Zip_Postal
            SecondarySearchField_ZipPlus4
            SecondarySearchField_Country_Region
            SecondarySearchField_Category

            SolrCategory
        End Enum

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, tagged with the "GlobalSearch" action
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mtp As New Meta.DBSchema.MetaSchemaProperties()
            mtp.ActionClass.Add("GlobalSearch")
            Return mtp
        End Function

        Private Function GetFields() As DBFieldCollection
            Dim flds As New DBFieldCollection
            Dim acc As New BillingAccount
            Dim Addr As New Address
            Dim cat As New BillingAccountCategory

            With flds
                ' The GUID and the two key columns keep their table names and have no Fields
                ' member, so ViewFieldItem cannot fetch them.
                .Add(acc.DBFieldItem(BillingAccount.Fields.GUID))
                ' An Account_Type of 1 gives the Official_Account category key. Every other value,
                ' including NULL, gives Unofficial_Account.
                .Add(DBField.CreateStringExpressionDBField(
                     String.Format("CASE {0} WHEN 1 THEN '{1}' ELSE '{2}' END", acc.Fn(BillingAccount.Fields.Account_Type),
                     SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Official_Account),
                        SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Unofficial_Account)),
                     Fn(Fields.SolrCategory)))
                .Add(acc.DBFieldItem(BillingAccount.Fields.BillingAddressGUID))
                .Add(acc.DBFieldItem(BillingAccount.Fields.CategoryGUID))
                .Add(acc.DBFieldItem(BillingAccount.Fields.Account_Number), Fn(Fields.PrimarySearchField_Account_Number))
                ' Each delivery preference is passed as a table-qualified column, together with
                ' the DeliveryOption enum type, to CreateViewFieldFromEnum. The expression text it
                ' returns becomes the aliased column.
                .Add(DBField.CreateStringExpressionDBField(
                     ADOMod.CreateViewFieldFromEnum(String.Empty, acc.Fn(BillingAccount.Fields.Mail_Delivery_Preference, True),
                                                    GetType(DTO.Table.BillingAccount.DeliveryOption)), Fn(Fields.SecondarySearchField_Mail_Delivery_Preference)))
                .Add(DBField.CreateStringExpressionDBField(
                     ADOMod.CreateViewFieldFromEnum(String.Empty, acc.Fn(BillingAccount.Fields.EMail_Delivery_Preference, True),
                                                    GetType(DTO.Table.BillingAccount.DeliveryOption)), Fn(Fields.SecondarySearchField_EMail_Delivery_Preference)))
                .Add(acc.DBFieldItem(BillingAccount.Fields.Acct_Misc_01), Fn(Fields.SecondarySearchField_User_Miscellaneous_1))
                .Add(acc.DBFieldItem(BillingAccount.Fields.Acct_Misc_02), Fn(Fields.SecondarySearchField_User_Miscellaneous_2))

                .Add(acc.DBFieldItem(BillingAccount.Fields.Created_Date), Fn(Fields.DateSearchField_Created_Date))

                ' The seven address columns come from the row matched through BillingAddressGUID.
                ' They are all NULL when that key is NULL or matches no address.
                .Add(Addr.DBFieldItem(Address.Fields.Address_Label), Fn(Fields.SecondarySearchField_Address_Label))
                .Add(Addr.DBFieldItem(Address.Fields.Street), Fn(Fields.SecondarySearchField_Street))
                .Add(Addr.DBFieldItem(Address.Fields.City), Fn(Fields.SecondarySearchField_City))
                .Add(Addr.DBFieldItem(Address.Fields.State_Province), Fn(Fields.SecondarySearchField_State_Province))
                .Add(Addr.DBFieldItem(Address.Fields.Zip_Postal), Fn(Fields.SecondarySearchField_Zip_Postal))
                .Add(Addr.DBFieldItem(Address.Fields.ZipPlus4), Fn(Fields.SecondarySearchField_ZipPlus4))
                .Add(Addr.DBFieldItem(Address.Fields.Country_Region), Fn(Fields.SecondarySearchField_Country_Region))
                .Add(cat.DBFieldItem(BillingAccountCategory.Fields.Category), Fn(Fields.SecondarySearchField_Category))
            End With

            Return flds
        End Function

        ''' <summary>
        ''' Emits the SELECT from ViewFields, then FROM BillingAccount with two left outer joins.
        ''' Neither join can remove an account. databaseType is used only by CreateSelectClause.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim acc As New BillingAccount
                Dim Addr As New Address
                Dim cat As New BillingAccountCategory

                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder(1024)
                sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                sb.Append(ADOMod.FROM)
                sb.Append(ADOMod.SQLLeftOuterJoin(acc.TableName, acc.Fn(BillingAccount.Fields.BillingAddressGUID), Addr.TableName, Addr.Fn(Address.Fields.GUID), True))
                sb.Append(ADOMod.SQLLeftOuterJoin(acc.TableName, acc.Fn(BillingAccount.Fields.CategoryGUID), cat.TableName, cat.Fn(BillingAccountCategory.Fields.GUID)))

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gives the bare member name or the name with a literal prefix. For example,
        ''' Fn(Fields.SecondarySearchField_City, True) returns
        ''' "GlobalSearchBillingAccount.SecondarySearchField_City".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("GlobalSearchBillingAccount.", whichField.ToString())
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the list on first use and returns the same cached collection afterwards.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' The lookup is by member name, matching the alias passed to Add in GetFields.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Both interface names return ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

End Class
End Namespace
