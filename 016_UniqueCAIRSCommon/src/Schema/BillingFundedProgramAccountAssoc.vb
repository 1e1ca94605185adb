' Defines the database table that links a billing account to a funded program, with its columns,
' constraints, foreign keys, index and a custom picker for the account column. The field list is
' built on the first read of DBFields, cached in m_DbFields and reused; Fn and DBFieldItem turn a
' Fields member into a column name or field definition. CreateTableConstraints,
' CreateForeignKeyConstraints and CreateIndexes each look up the table named TableName in the
' DataSet they are given, so that table must already be in it. A unique constraint on
' BillingAccountGUID lets each account sit under at most one funded program, and the account
' picker hides accounts already used to match.
Imports Unique.Utilities

Namespace Schema


    Partial Public Class BillingFundedProgramAccountAssoc
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        'METHODS
#Region " Constructor "
        ''' <summary>
        ''' Returns metadata whose ActionClass list holds the single entry "BillingAccount".
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Props As New Meta.DBSchema.MetaSchemaProperties
            Props.ActionClass.Add("BillingAccount")
            Return Props
        End Function

#End Region

#Region " Objects "
        ''' <summary>
        ''' Member names are used as column names through ToString in GetFields and Fn, so renaming
        ''' a member renames the column everywhere.
        ''' </summary>
        Public Enum Fields
            GUID
            FundedProgramGUID
            BillingAccountGUID
            Funds_Center
            Fund
            Functional_Area
            Fund_Status_Information
            Additional_Fund_Information
            Distribution_FA
            Allotment
            Available_Allotment
            Funding_Updated_Date
        End Enum
#End Region

#Region " Metadata "
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds the fields in enum order, stores the collection in m_DbFields and returns it;
        ''' DBFields calls this only while m_DbFields is Nothing.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.None))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.FundedProgramGUID.ToString, True, GetType(System.Guid), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_schemaRelationship:=BillingFundedProgram.GUIDRelationship(), p_fieldDescription:="The funded program that the billing account is related to."))
            ' The account field is built apart from the others so the dropdown manager can be
            ' attached before it is added; setting DropDownExcludeUsedData makes
            ' ExcludeDropdownUsedData drop accounts already in this table, in line with the unique
            ' constraint on this column.
            Dim accountField As New Utilities.DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(System.Guid), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_schemaRelationship:=BillingAccount.GUIDRelationship(False, Nothing), p_fieldDescription:="The billing account that is under the related funded program.")
            accountField.DropdownManager = New BillingAccountDropDownManager
            accountField.DropdownManager.DropDownExcludeUsedData = True
            m_DbFields.Add(accountField)

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Funds_Center.ToString, False, GetType(String), 50, p_fieldDescription:="A code that identifies the Funds Center used in another accounting system."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Fund.ToString, False, GetType(String), 50, p_fieldDescription:="A code that identifies the Fund used in another accounting system."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Functional_Area.ToString, False, GetType(String), 50, p_fieldDescription:="A code that identifies the Functional Area used in another accounting system."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Fund_Status_Information.ToString, False, GetType(String), 50, p_fieldDescription:="General Information on the status of a fund."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Additional_Fund_Information.ToString, False, GetType(String), 0, p_fieldDescription:="Additional information about the funded program account."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Distribution_FA.ToString, False, GetType(String), 50, p_fieldDescription:="A code that identifies the Distribution FA used in another accounting system."))
            ' Allotment and Available_Allotment are decimals that default to zero.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Allotment.ToString, True, GetType(Decimal), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Zero, p_fieldDescription:="The total funds allocated to this account."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Available_Allotment.ToString, True, GetType(Decimal), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Zero, p_fieldDescription:="The total funds available to this account at the time that the funding was last updated."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Funding_Updated_Date.ToString, False, GetType(System.DateTime), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_fieldDescription:="The date that the funds totals were last updated.  This information is used to determine which bills have run since that date and should be applied to the account balance."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Reports one schema change for this table: a Disabled column that has been removed.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim Changes As New List(Of Utility.ChangeSchemaItem)
            Changes.Add(Utility.ChangeSchemaItem.DeletedField("Disabled", New Date(2019, 1, 17)))
            Return Changes
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                'CHECK FOR BLANK
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' These are two separate single-column constraints, not one composite key. With
        ''' BillingAccountGUID unique on its own, account A can appear in one row only, so linking A
        ''' to a second funded program is refused.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountGUID)})
        End Sub

        ''' <summary>
        ''' Deleting or changing a funded program cascades to its association rows, while the
        ''' account relation uses Rule.None, so changes to an account are not passed on to these
        ''' rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), System.Data.Rule.None, System.Data.Rule.None)
            BillingFundedProgram.RelateToGUID(dsNew, TableName, Fn(Fields.FundedProgramGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Non-unique because one funded program can have many accounts.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.FundedProgramGUID)})
        End Sub

        'USED FOR RELATIONSHIPS
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional UpdateRule As System.Data.Rule = System.Data.Rule.None)
            ' Shared code cannot reach the instance members TableName and Fn, so a temporary
            ' instance supplies them; p_GUIDFieldToRelate in p_TableToRelate is tied to this
            ' table's GUID, and both rules default to Rule.None.
            With New BillingFundedProgramAccountAssoc
                ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, .TableName, p_GUIDFieldToRelate, .Fn(Fields.GUID), DeleteRule, "", UpdateRule)
            End With
        End Sub
        'WHICHFIELD USEFUL FOR MANUAL FIELD ASSOCIATION
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Looks the field up by its enum name, and reading DBFields builds the collection
                ' on first use.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Fund) returns "Fund", and Fn(Fields.Fund, True) returns TableName
        ''' followed by ".Fund".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim name As String = WhichField.ToString
                If IncludeTableInName Then name = TableName & "." & name
                Return name
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Billing accounts related to a funded program."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

#Region " Dropdown manager "
        ''' <summary>
        ''' Dropdown manager that lists billing accounts by account number.
        ''' </summary>
        ''' <remarks></remarks>
        Private Class BillingAccountDropDownManager : Inherits Utilities.DBField.DropdownManagerClass

            ''' <summary>
            ''' Sets the inherited flag that marks this manager as supplying its own rows through
            ''' CustomDropdown.
            ''' </summary>
            Sub New()
                m_hasCustomDropdown = True
            End Sub

            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim dt As DataTable = CType(dropArgs.ModelState.HashTable.Item("DataTable"), DataTable)

                ' An AND group with no conditions added, so the query lists every billing account.
                Dim GrpAccounts As New Search.Group(Search.SearchOperator.[AND])

                ' Selects the GUID and account number columns from the billing account table; the
                ' GUID comes first, which ExcludeDropdownUsedData relies on when it reads column
                ' 0.
                Dim FromClause As String = String.Format("SELECT  [{0}], [{1}] FROM {2}", "GUID", BillingAccount.Fields.Account_Number, BillingAccount.TblName)

                Dim SearchArgs As New Utilities.DBField.DropdownManagerClass.FillTableArgs
                SearchArgs.SearchGroup = GrpAccounts
                SearchArgs.SelectFromClause = FromClause
                SearchArgs.OrderByClause = " ORDER BY " & BillingAccount.Fields.Account_Number.ToString
                ' The supplied FillTablePointer delegate runs the query; its result columns are
                ' then renamed to ValueKEY (the GUID) and DataVALUE (the account number).
                Dim dta As DataTable = dropArgs.FillTablePointer.Invoke(SearchArgs)

                dta.Columns("GUID").ColumnName = "ValueKEY"
                dta.Columns(BillingAccount.Fields.Account_Number.ToString).ColumnName = "DataVALUE"

                Return dta
            End Function

            ''' <summary>
            ''' Works on a copy so fulldata is left unchanged, and returns the copy as is when the
            ''' flag is off. Rows are indexed by the Guid in column 0, so a GUID repeated in
            ''' fulldata would make Dictionary.Add throw. Each used row is read at column 2, which
            ''' is BillingAccountGUID in this table's field order, and must hold a Guid. Example:
            ''' full accounts A, B, C and one used row naming B leave A and C.
            ''' </summary>
            Public Overrides Function ExcludeDropdownUsedData(usedData As DataTable, fulldata As DataTable) As DataTable
                'IF ANY ARE ALREADY USED, THEN FILTER THEM OUT
                Dim dt = fulldata.Copy
                If DropDownExcludeUsedData Then
                    Dim dUsed As New Dictionary(Of Guid, DataRow)

                    For Each r As DataRow In dt.Rows
                        dUsed.Add(CType(r.Item(0), Guid), r)
                    Next

                    For Each r As DataRow In usedData.Rows
                        Dim gObj As Guid = CType(r.Item(2), Guid)
                        If dUsed.ContainsKey(gObj) Then dt.Rows.Remove(dUsed.Item(gObj))
                    Next
                End If

                Return dt
            End Function
        End Class
#End Region
    End Class


End Namespace
