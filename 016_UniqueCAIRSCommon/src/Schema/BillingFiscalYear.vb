' Describes the billing fiscal-year table to the schema framework: its columns, unique
' constraints, display field and relationships, plus shared helpers that let other tables point at
' a fiscal year's GUID. DBFields builds the column list on first access through GetFields and
' caches it in m_DbFields, and the indexer and Fn both work from that list and the Fields enum
' names. The DefaultAccountGUID column gets a custom dropdown manager. That manager finds the
' fiscal year being edited from the model state, then queries only the billing accounts whose
' FiscalYearGUID matches it, so a year can only default to one of its own accounts.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports System.Data
Imports System.Data.Common

Namespace Schema
Partial Public Class BillingFiscalYear
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Each member's ToString is the column name, so renaming a member renames the column
    ''' everywhere that Fn, DBFieldItem and GetFields are used.
    ''' </summary>
    Public Enum Fields
        GUID
        Fiscal_Year_Name
        Fiscal_Year_Start_Date
        Fiscal_Year_End_Date
        DefaultAccountGUID
    End Enum

    ''' <summary>
    ''' Assembles the metadata the framework reads for this table: the action classes, a custom
    ''' relationship from a view, and the column shown when a fiscal year is displayed.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim return_properties As New DBSchema.MetaSchemaProperties

        return_properties.ActionClass.Add("BillingAccount")
        return_properties.ActionClass.Add(TblName)


        Dim customerCodeExpectedChargeSummary As New View.CustomerCodeExpectedChargeSummary
        ' Links the summary view's FiscalYearGUID column to this table's GUID, so the view's rows
        ' can be related back to a fiscal year.
        return_properties.CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewToGUID(customerCodeExpectedChargeSummary.ViewName, customerCodeExpectedChargeSummary.Fn(View.CustomerCodeExpectedChargeSummary.Fields.FiscalYearGUID), TableName))

        ' Fiscal_Year_Name is the column used to show a fiscal year to users, matching the display
        ' column that GUIDRelationship declares.
        return_properties.PrimaryDisplayFieldList.Add(Fn(Fields.Fiscal_Year_Name))
        Return return_properties
    End Function

    ''' <summary>
    ''' Always creates a fresh collection, stores it in m_DbFields and returns it; DBFields calls it
    ''' only while m_DbFields is Nothing.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection

        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, Type.GetType("System.Guid")))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Fiscal_Year_Name.ToString, True, Type.GetType("System.String"), 20, , , , , "The name of the fiscal year.  This is usually the year number."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Fiscal_Year_Start_Date.ToString, True, Type.GetType("System.DateTime"), , , , , , "The date that the fiscal year starts."))
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Fiscal_Year_End_Date.ToString, True, Type.GetType("System.DateTime"), , , , , , "The date that the fiscal year ends."))
        ' The only optional column; its values come from the nested dropdown manager below rather
        ' than from every billing account.
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.DefaultAccountGUID.ToString, False, Type.GetType("System.Guid"), , , BillingAccount.GUIDRelationship(, "Default Account"), , , "Relates to the default account for this fiscal year.  The account must be related to the current fiscal year record to be valid.", , New DropDownDefaultAccountByFiscalYear))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Dropdown manager that limits DefaultAccountGUID choices to accounts that belong to the same
    ''' fiscal year as the record being edited.
    ''' </summary>
    Private Class DropDownDefaultAccountByFiscalYear
        Inherits Utilities.DBField.DropdownManagerClass
        Public Sub New()
            m_hasCustomDropdown = True
        End Sub
        ''' <summary>
        ''' Builds and runs a query of the form SELECT account GUID AS ValueKEY, Account_Number AS
        ''' DataVALUE FROM the account table WHERE FiscalYearGUID equals the resolved year, and
        ''' returns the rows as a DataTable.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
            'AMC2-1038
            Dim fiscalYearGUID As Guid = ResolveFiscalYearGUID(dropArgs)

            'This is done on the fly every time it is called
            Dim accountObj As New BillingAccount
            'we need to check the related by with a billing account and fiscal year 
            Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager(CStr(Nothing))
            Dim bldCmd As ICommandBuilder = dao.CreateCommandBuilder
            Dim selectFields As List(Of DAODataCommand.ISelectField) = New List(Of DAODataCommand.ISelectField)
            selectFields.Add(DAODataCommand.SelectField.Create(accountObj.Fn(BillingAccount.Fields.GUID), "ValueKEY", SQLAggregateFunction.None))
            selectFields.Add(DAODataCommand.SelectField.Create(accountObj.Fn(BillingAccount.Fields.Account_Number), "DataVALUE", SQLAggregateFunction.None))
            ' The builder appends text in call order, so the select list, FROM, table name, WHERE
            ' and the condition must be added in exactly this sequence.
            bldCmd.AddSelectClauseWithFieldList(selectFields, False)
            bldCmd.AddFromClause()

            bldCmd.AddRawSQLText(accountObj.TableName)
            bldCmd.AddWhereClause()
            ' The fiscal year is passed as a typed Guid parameter rather than concatenated into
            ' the SQL text.
            bldCmd.AddSQLExpression(accountObj.Fn(BillingAccount.Fields.FiscalYearGUID), "=", fiscalYearGUID, DbType.Guid)
            ' The Using block disposes the command once the table has been filled and returned.
            Using cmd As DbCommand = bldCmd.BuildDbCommand(True)
                Dim sHeadings As String = Display.Properties.DropDownTableName(BillingFiscalYear.Fields.DefaultAccountGUID.ToString)
                Return dao.FillManager.FillDataTable(cmd, sHeadings, False, False)
            End Using
        End Function

        ''' <summary>
        ''' we must resolve the fiscal year filter because it could exist in the model state.
        ''' 'AMC2-1038 &  AC-3355
        ''' </summary>
        Private Function ResolveFiscalYearGUID(dropArgs As DBField.CustomDropdownArgs) As Guid
            ' Checks two places for the year: a "GUID" entry in the model state first, then the
            ' first row of a "DataSet" entry.
            Dim modelValues As Hashtable = dropArgs.ModelState.HashTable
            Dim fiscalYearGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(modelValues("GUID"))
            ' The dataset fallback runs only when the "GUID" entry is missing or does not convert
            ' to a non-empty Guid, and only when the dataset has rows; otherwise Guid.Empty is
            ' returned.
            If fiscalYearGUID = Guid.Empty Then
                Dim ds As DataSet = Nothing
                ds = CType(modelValues("DataSet"), DataSet)
                If ADOMod.IsDatasetWithRows(ds) Then
                    fiscalYearGUID = GuidHelper.ObjectToGuid(ds.Tables(0).Rows(0)("GUID"))
                End If
            End If
            Return fiscalYearGUID
        End Function

    End Class
    ''' <summary>
    ''' Lazy cache: the first read builds the collection, and later reads return the same instance.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Makes GUID and Fiscal_Year_Name each unique on their own, so two fiscal years can never
    ''' share a name.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(BillingFiscalYear.Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(BillingFiscalYear.Fields.Fiscal_Year_Name)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Lets callers index the object directly by enum member, e.g. obj(Fields.GUID), looking the
    ''' field up by its name in DBFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the bare column name, or the name prefixed with TableName and a dot when
    ''' IncludeTableInName is True; e.g. Fields.GUID with True gives TableName &amp; ".GUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sValue As String = WhichField.ToString
            If IncludeTableInName Then
                sValue = TableName & "." & sValue
            End If

            Return sValue
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Fiscal Years for billing"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Adds a foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID, using
    ''' the caller's delete and update rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim objStateCode As New BillingFiscalYear
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objStateCode.TableName, p_GUIDFieldToRelate, objStateCode.Fn(BillingFiscalYear.Fields.GUID), DeleteRule, , UpdateRule)
    End Sub
    ''' <summary>
    ''' Describes a link keyed on this table's GUID that shows Fiscal_Year_Name as its display
    ''' column.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim objFiscalYear As New BillingFiscalYear
        Dim objRelation As New Utilities.DBField.SchemaRelationship(objFiscalYear, BillingFiscalYear.Fields.GUID.ToString, New String() {BillingFiscalYear.Fields.Fiscal_Year_Name.ToString})
        Return objRelation
    End Function
End Class
End Namespace
