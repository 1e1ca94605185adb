' Defines the database schema for three billing tables: one folder record per billing account, one
' folder record per billed run, and the payment and funding records for an account. Each class
' builds its column list once into m_DbFields on the first read of DBFields. DBFieldItem, Fn and
' SQLJoin all resolve names through that list, so a column must be added in GetFields before it
' can be named anywhere else. The Create* methods take the DataSet being built, find this class's
' table in it by TableName, and add unique constraints, foreign keys and indexes. The foreign keys
' call the Relate* helpers of other schema classes, and BillingAccountFunding offers its own
' RelateToAccountFunding to tables that point at a payment.
Imports Unique.BaseObject
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class BillingAccountFolderAssoc
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema

#Region "Implementation"
        ''' <summary>
        ''' Builds new metadata on every call, so each caller gets its own MetaSchemaProperties to
        ''' change. It lists the same two action class names, BillingAccount and BillExecution, that
        ''' BilledHistoryFolderAssoc lists.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oProp As New MetaSchemaProperties()

            oProp.ActionClass.Add("BillingAccount")
            oProp.ActionClass.Add("BillExecution")

            Return oProp
        End Function
        ''' <summary>
        ''' Every name built by Fn and SQLJoin, and every table lookup in the Create* methods, comes
        ''' from here. If the DataSet has no table named TblName, dsNew.Tables(TableName) returns
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' GetMaxRandomNumber
        ''' The max number is used for the random number display feature.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetMaxRandomNumber() As Integer
            ' StrDup(4, "9"c) gives "9999", and CInt turns that into 9999. The Folder_Name width
            ' in GetFields reserves four characters after the delimiter, the same number of digits
            ' as this value.
            Return CInt(StrDup(4, "9"c))
        End Function

        ''' <summary>
        ''' GetFields
        ''' This method is called only once, upon the first get when m_DbFields
        ''' is nothing
        ''' </summary>
        ''' <returns>Returns a collection used by DBFields property.</returns>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection
            ' Creates the collection and stores it in m_DbFields before any columns are added.
            ' DBFields then assigns the same object again. Calling this a second time would
            ' replace the cached list with a new one.
            m_DbFields = New DBFieldCollection
            ' The order of the Add calls is the column order of the collection. Each name is the
            ' enum member's ToString, the same string DBFieldItem uses as its lookup key, so
            ' renaming an enum member changes both the field name and the key.
            m_DbFields.Add(New DBField(TableName, BillingAccountFolderAssoc.Fields.GUID.ToString, True, GetType(Guid)))

            m_DbFields.Add(New DBField(TableName, BillingAccountFolderAssoc.Fields.BillingAccountGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Relates to the billing account that this folder is for."))

            ' This BillingAccount instance is created only to read the declared width of its
            ' Account_Number field for the Folder_Name size below.
            Dim oAcc As New BillingAccount

            ' Folder_Name is sized to hold an account number, the delimiter and a four-character
            ' number. If Account_Number has a MaxLength of 20, the width is 20 + 3 (the length of
            ' " ~ ") + 4 = 27. Widening Account_Number or the delimiter widens this column too.
            m_DbFields.Add(New DBField(TableName, BillingAccountFolderAssoc.Fields.Folder_Name.ToString, True, GetType(String), oAcc.DBFieldItem(BillingAccount.Fields.Account_Number).MaxLength + AccountFolderDelimiter.Length + 4, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "The name of the folder that bills for an account are contained in."))


            Return m_DbFields
        End Function

        ''' <summary>
        '''  Used when creating a new table.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The first read builds the list through GetFields, and every later read returns
                ' that cached collection. A change to GetFields therefore only shows on a new
                ' instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' CreateTableConstraints
        ''' </summary>
        ''' <remarks>
        ''' 
        ''' </remarks>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Looks up the table by TableName in the DataSet being built, so the table must
            ' already be in dsNew. The args object carries the GUID column and the "Billing" file
            ' group into the first unique constraint.
            Dim oBCA As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            oBCA.SetFieldsToIndex(Fn(BillingAccountFolderAssoc.Fields.GUID))
            oBCA.FileGroup = "Billing"
            ADOMod.CreateUNIQUEConstraint(oBCA)
            ' With a unique constraint on BillingAccountGUID, each billing account can have at
            ' most one folder row.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID)}, False, Nothing)
            ' Folder names are unique across the whole table, so two accounts cannot hold the same
            ' folder name. A taken root name is told apart by the delimiter and a number, as in
            ' "1001 ~ 3".
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(BillingAccountFolderAssoc.Fields.Folder_Name))
        End Sub

        ''' <summary>
        ''' CreateForeignKeyConstraints
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks></remarks>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links BillingAccountGUID to the billing account table. It passes Rule.SetNull and
            ' then Rule.None, the delete-then-update order that RelateToAccountFunding uses.
            ' Deleting an account therefore nulls this GUID and keeps the folder row, and key
            ' updates take no action here.
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID), Rule.SetNull, Rule.None)
        End Sub

        ''' <summary>
        ''' CreateIndexes
        ''' </summary>
        ''' <remarks>
        ''' Create any indexes such as unique/primary keys immediately after the table is created.
        ''' Use CreateIndex or CreateUniqueIndex
        ''' </remarks>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' DBFieldItem
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(WhichField As BillingAccountFolderAssoc.Fields) As DBField
            Get
                ' Finds the field by the enum member's name, the same string GetFields used as its
                ' field name. It goes through DBFields, so the list is built on first use. This is
                ' the default property, so an instance indexed as x(Fields.GUID) returns the same
                ' DBField.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(WhichField As BillingAccountFolderAssoc.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' Uses the DBField's PermName rather than the enum name, so the SQL gets the
                ' stored column name even if it differs from the enum member.
                Dim strTmp As String = DBFieldItem(WhichField).PermName

                ' The prefix is the bare TableName and a dot, with no brackets or quoting. For
                ' example, a PermName of Folder_Name gives "<TableName>.Folder_Name".
                If IncludeTableInName Then strTmp = TableName & "." & strTmp
                Return strTmp
            End Get
        End Property

        ''' <summary>
        ''' SQLJoin
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(WhichField As BillingAccountFolderAssoc.Fields, [Operator] As String, Value As String) As String
            ' Builds "Table.Column", then Operator, then Value. Value is appended exactly as given, so the caller must
            ' pass it already in SQL form, such as a quoted literal or another qualified column.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description As String
            Get
                Return "Keeps track of the sub-folder where bills for an account are stored."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


#End Region
        ''' <summary>Column name of the computed account folder column (bill delivery lists); see FnFakeAccountFolderName.</summary>
        Private Const FN_ACCOUNT_FOLDER_NAME As String = "Account_Folder_Name"
        ''' <summary>Put between an account folder's root name and its number when the root name is taken, e.g. "1001 ~ 3".</summary>
        Public Const AccountFolderDelimiter As String = " ~ "
        ''' <summary>
        ''' Account_Folder_Name is never added in GetFields, so DBFieldItem and Fn cannot resolve
        ''' it. Code that builds or reads that computed column takes its name from this property.
        ''' </summary>
        Public ReadOnly Property FnFakeAccountFolderName As String
            Get
                Return FN_ACCOUNT_FOLDER_NAME
            End Get
        End Property
    End Class
    Partial Public Class BilledHistoryFolderAssoc
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema

#Region "Implementation"
        ''' <summary>
        ''' Lists the same two action class names as BillingAccountFolderAssoc and, like it, builds
        ''' a new object on each call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oProp As New MetaSchemaProperties()

            oProp.ActionClass.Add("BillingAccount")
            oProp.ActionClass.Add("BillExecution")

            Return oProp
        End Function
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' GetMaxRandomNumber
        ''' The max number is used for the random number display feature.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetMaxRandomNumber() As Integer
            ' StrDup(5, "9"c) gives "99999", so this returns 99999, one digit wider than the 9999
            ' of the account folder class.
            Return CInt(StrDup(5, "9"c))
        End Function

        ''' <summary>
        ''' GetFields
        ''' This method is called only once, upon the first get when m_DbFields
        ''' is nothing
        ''' </summary>
        ''' <returns>Returns a collection used by DBFields property.</returns>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection
            ' Follows the same build-and-cache pattern as the account folder class: the collection
            ' is stored in m_DbFields here, and again by DBFields.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, BilledHistoryFolderAssoc.Fields.GUID.ToString, True, GetType(Guid)))

            m_DbFields.Add(New DBField(TableName, BilledHistoryFolderAssoc.Fields.BillingAccountGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Relates to the account that the bill was run for."))

            ' BillingAccountGUID and BilledHistoryGUID are both kept on the row. That lets a
            ' bill's folder be found either from the bill or from its account.
            m_DbFields.Add(New DBField(TableName, BilledHistoryFolderAssoc.Fields.BilledHistoryGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Relates to the bill that was run."))

            ' Folder_Name has a fixed width of 150 rather than one taken from another table's
            ' field, so a change to the Account_Number length does not affect it.
            m_DbFields.Add(New DBField(TableName, BilledHistoryFolderAssoc.Fields.Folder_Name.ToString, True, GetType(String), 150, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "The name of the folder that the billing files are stored in."))

            Return m_DbFields
        End Function

        ''' <summary>
        '''  Used when creating a new table.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' CreateTableConstraints
        ''' </summary>
        ''' <remarks>
        ''' 
        ''' </remarks>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Dim oBCA As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            ' The GUID unique constraint goes into the "Billing" file group through the args
            ' object, the same as in the other two tables.
            oBCA.SetFieldsToIndex(Fn(BilledHistoryFolderAssoc.Fields.GUID))
            oBCA.FileGroup = "Billing"
            ADOMod.CreateUNIQUEConstraint(oBCA)
            ' The unique constraint on BilledHistoryGUID allows at most one folder row per bill.
            ' Unlike the account folder table, Folder_Name gets no unique constraint here, so
            ' several rows may hold the same folder name.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID)}, False, Nothing)
        End Sub

        ''' <summary>
        ''' CreateForeignKeyConstraints
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks></remarks>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Adds one foreign key per parent table. Both pass Rule.SetNull and then Rule.None, so
            ' deleting a bill or an account nulls the matching GUID here and keeps the folder row.
            BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID), Rule.SetNull, Rule.None)
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID), Rule.SetNull, Rule.None)
        End Sub

        ''' <summary>
        ''' CreateIndexes
        ''' </summary>
        ''' <remarks>
        ''' Create any indexes such as unique/primary keys immediately after the table is created.
        ''' Use CreateIndex or CreateUniqueIndex
        ''' </remarks>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' BillingAccountGUID has no unique constraint here, and several rows may share it, so
            ' it gets a plain index for lookups by account. BilledHistoryGUID is already covered
            ' by its unique constraint.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID))

        End Sub

        ''' <summary>
        ''' DBFieldItem
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(WhichField As BilledHistoryFolderAssoc.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(WhichField As BilledHistoryFolderAssoc.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' Resolves the name the same way as the account folder class: the DBField's
                ' PermName, with the table name added only when asked for.
                Dim strTmp As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then strTmp = TableName & "." & strTmp
                Return strTmp
            End Get
        End Property

        ''' <summary>
        ''' SQLJoin
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(WhichField As BilledHistoryFolderAssoc.Fields, [Operator] As String, Value As String) As String
            ' No spaces are added around Operator, so the caller must pass them.
            ' SQLJoin(Fields.BilledHistoryGUID, " = ", "X.GUID") gives "<TableName>.<PermName of
            ' BilledHistoryGUID> = X.GUID".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description As String
            Get
                Return "The name of the folder that a specific bill's files were copied to.  This folder is a subfolder under the account folder."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>Column name of the computed bill folder column (bill delivery lists); see FnFakeBillFolderName.</summary>
        Private Const FN_BILL_FOLDER_NAME As String = "Bill_Folder_Name"
#End Region
        ''' <summary>
        ''' Bill_Folder_Name is not one of the DBFields, so in this class its name comes only from
        ''' this property.
        ''' </summary>
        Public ReadOnly Property FnFakeBillFolderName As String
            Get
                Return FN_BILL_FOLDER_NAME
            End Get
        End Property
    End Class
End Namespace
Namespace Schema
    Partial Public Class BillingAccountFunding
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema, IClsChangedSchema

#Region "Implementation"
        ''' <summary>
        ''' Lists BillingAccount and this table's own TblName as action classes, whereas both folder
        ''' classes list BillExecution as the second one.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oProp As New MetaSchemaProperties()

            oProp.ActionClass.Add("BillingAccount")
            oProp.ActionClass.Add(TblName)

            Return oProp
        End Function
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' GetFields
        ''' This method is called only once, upon the first get when m_DbFields
        ''' is nothing
        ''' </summary>
        ''' <returns>Returns a collection used by DBFields property.</returns>
        ''' <remarks></remarks>
        Private Function GetFields() As DBFieldCollection
            ' Follows the same build-and-cache pattern as the folder classes. The order of the Add
            ' calls below is the column order.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.GUID.ToString, True, GetType(Guid)))

            ' BillingAccountGUID carries the relationship returned by
            ' BillingAccount.GUIDRelationship(True, Nothing). The link is thus declared on the
            ' field itself as well as by the foreign key added in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.BillingAccountGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.SYSTEM, Schema.BillingAccount.GUIDRelationship(True, Nothing), Nothing, DBField.SqlAggregateType.NONE, ""))
            ' BilledHistoryGUID has no relationship object on the field, so its link to the bill
            ' comes only from the foreign key added later.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.BilledHistoryGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, ""))

            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.UserGuid.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "The user who is accepting the payment on this account, or the user who is depositing the money."))

            ' The empty arguments leave the DBField constructor's own defaults in those positions,
            ' while the payment-type relationship is still set on the field.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Payment_Type_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Schema.BillingAccountFundingType.GUIDRelationship(), , , "The type of payment, full payment, partial payment, final payment..."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Payment_Method_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Schema.BillingAccountFundingMethod.GUIDRelationship(), , , "The method used to pay the bill, cash, check, credit card..."))

            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Payment_Location_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SYSTEM, Schema.BillingAccountFundingLocation.GUIDRelationship(), Nothing, DBField.SqlAggregateType.NONE, ""))

            ' GetChanges pairs this column with the name Invoice_Number, which is not defined in
            ' this method.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Receipt_Number.ToString, True, GetType(String), 30, DbFieldDefault.ZERO, Nothing, Nothing, DBField.SqlAggregateType.NONE, "An autogenerated number that is applied at every payment.  This is a reference enumber that can be put on a receipt or some other printed record."))

            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Received_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, ""))

            'Do not set these amounts to 0, because it messes up the Formated DBFieldInfo
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Amount_Due.ToString, False, GetType(Decimal), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Amount due as of last billing period."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Amount_Submitted.ToString, False, GetType(Decimal), 0, DbFieldDefault.ZERO, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Total amount paid before change given."))

            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Change_Given.ToString, False, GetType(Decimal), 0, DbFieldDefault.ZERO, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Change given"))

            ' GetChanges pairs this column with the name Amount_Received, which is not defined in
            ' this method.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Net_Payment.ToString, True, GetType(Decimal), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Amount that was applied to the bill."))

            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Check_Number.ToString, False, GetType(String), 30, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Check number"))
            ' Check_Status is a Byte column. Its DropdownManagerClass is built from the
            ' CheckStatus enum type in the DTO namespace, which supplies the choices offered for
            ' it.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Check_Status.ToString, False, GetType(Byte), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Determines if a check is good, bad, or if a bad check has been resolved.", , New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccountFunding.CheckStatus))))

            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Fiscal_Year.ToString, False, GetType(Integer), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "The fiscal year the payment/deposit was made."))


            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Note.ToString, False, GetType(String), 0, DbFieldDefault.SYSTEM, Nothing, Nothing, DBField.SqlAggregateType.NONE, "Notes about the payment."))
            ' From here on each field passes only a type, a width and a description. The commas
            ' leave every other constructor argument at its default.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.endDate.ToString, False, GetType(DateTime), 0, , , , , "The date the funding stops applying."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.ServicePeriodStart.ToString, False, GetType(DateTime), 0, , , , , "The start of the service period the payment applies to."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.Interest.ToString, False, GetType(Decimal), 0, , , , , "The interest part of the payment."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.InterestCalcGUID.ToString, False, GetType(Guid), 0, , , , , "The interest calculation the interest was worked out by."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.OfferingGUID.ToString, False, GetType(Guid), 0, , , , , "The offering the payment funds."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.FundingGUID.ToString, False, GetType(Guid), 0, , , , , "The funding the payment comes from."))
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.BracketSetupGUID.ToString, False, GetType(Guid), 0, , , , , "The interest bracket setup applied."))
            ' OfferingName is the only field in this last group with a non-zero width, 100.
            m_DbFields.Add(New DBField(TableName, BillingAccountFunding.Fields.OfferingName.ToString, False, GetType(String), 100, , , , , "The name of the offering the payment funds."))
            Return m_DbFields
        End Function

        ''' <summary>
        '''  Used when creating a new table.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' CreateTableConstraints
        ''' </summary>
        ''' <remarks>
        ''' 
        ''' </remarks>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID gets a unique constraint, placed in the "Billing" file group. Account,
            ' bill and lookup GUIDs may repeat across payments.
            Dim oBCA As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}

            oBCA.SetFieldsToIndex(Fn(BillingAccountFunding.Fields.GUID))

            oBCA.FileGroup = "Billing"
            ADOMod.CreateUNIQUEConstraint(oBCA)

        End Sub

        ''' <summary>
        ''' CreateForeignKeyConstraints
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks></remarks>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The account link and the three lookup-table links use Rule.None for both rules, so
            ' deletes and key changes in those tables take no action on payment rows. Only the
            ' bill link below uses Rule.SetNull both ways. Removing or re-keying a bill therefore
            ' clears BilledHistoryGUID here and keeps the payment.
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(BillingAccountFunding.Fields.BillingAccountGUID), Rule.None, Rule.None)
            BillingAccountFundingMethod.RelateToPaymentMethod(dsNew, TableName, Fn(BillingAccountFunding.Fields.Payment_Method_GUID), Rule.None, Rule.None)
            BillingAccountFundingType.RelateToPaymentType(dsNew, TableName, Fn(BillingAccountFunding.Fields.Payment_Type_GUID), Rule.None, Rule.None)
            BillingAccountFundingLocation.RelateToPaymentLocation(dsNew, TableName, Fn(BillingAccountFunding.Fields.Payment_Location_GUID), Rule.None, Rule.None)
            BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(BillingAccountFunding.Fields.BilledHistoryGUID), Rule.SetNull, Rule.SetNull)

        End Sub

        ''' <summary>
        ''' CreateIndexes
        ''' </summary>
        ''' <remarks>
        ''' Create any indexes such as unique/primary keys immediately after the table is created.
        ''' Use CreateIndex or CreateUniqueIndex
        ''' </remarks>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Adds non-unique indexes on the three lookup GUIDs, on Received_Date, and on both
            ' parent GUIDs. None of these columns has a unique constraint in
            ' CreateTableConstraints.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BillingAccountFunding.Fields.Payment_Method_GUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BillingAccountFunding.Fields.Payment_Type_GUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BillingAccountFunding.Fields.Payment_Location_GUID))

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BillingAccountFunding.Fields.Received_Date))

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BillingAccountFunding.Fields.BillingAccountGUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(BillingAccountFunding.Fields.BilledHistoryGUID))
        End Sub

        ''' <summary>
        ''' DBFieldItem
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(WhichField As BillingAccountFunding.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(WhichField As BillingAccountFunding.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim strTmp As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then strTmp = TableName & "." & strTmp
                Return strTmp
            End Get
        End Property

        ''' <summary>
        ''' SQLJoin
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(WhichField As BillingAccountFunding.Fields, [Operator] As String, Value As String) As String
            ' Works like SQLJoin in the folder classes: Fn with the table prefix, then Operator
            ' and Value appended as given.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Lets another table point at a payment. It creates a foreign key from p_guidFieldToRelate
        ''' in p_TableToRelate to this table's GUID column, and passes both rules through unchanged.
        ''' </summary>
        Friend Shared Sub RelateToAccountFunding(p_dsNew As DataSet, p_TableToRelate As String, p_guidFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            ' This instance is created only to supply TableName and the resolved GUID column name;
            ' the collection it builds is discarded after the call.
            Dim oA As New BillingAccountFunding

            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oA.TableName, p_guidFieldToRelate, oA.Fn(BillingAccountFunding.Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Contain all of the payments and or funding received for an account.  This table handles all transactions either debit or credit to this account."
            End Get
        End Property


        ''' <summary>
        ''' Builds a new list on each call. Each item pairs a name that GetFields does not define
        ''' with a current field name: Amount_Received with Net_Payment, and Invoice_Number with
        ''' Receipt_Number.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim oChangeList As New List(Of Utility.ChangeSchemaItem)

            Dim oItem As New Utility.ChangeSchemaItem("Amount_Received", "Net_Payment", #4/27/2009#)
            oChangeList.Add(oItem)


            Dim oItem2 As New Utility.ChangeSchemaItem("Invoice_Number", "Receipt_Number", #12/14/2009#)
            oChangeList.Add(oItem2)

            Return oChangeList
        End Function

#End Region
    End Class
End Namespace
