' Defines the columns shared by the billing report generation preference tables: a GUID column,
' on/off switches for each report output format, and read/write flags for four report sections.
' Concrete subclasses provide the table name and add their own key column and unique constraint
' through the protected hooks, which the base calls last during field building and
' table-constraint creation. The field list is built on first access to DBFields and kept in
' m_DbFields, and Fn and the default indexer both read from it. GetChanges reports the schema
' change entries for these tables.
Option Explicit On
Option Strict On

Imports System.Data
Imports Unique.Utilities


Namespace Schema

    Partial Public MustInherit Class BaseBillingReportGenerationPreference
        Implements IClsDataDefinition
        Implements IClsDatabaseSchema
        Implements IClsChangedSchema

        ''' <summary>
        ''' Builds a new properties object on each call, listing two action class names, and both
        ''' subclasses inherit it unchanged.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim prop As New Unique.Meta.DBSchema.MetaSchemaProperties()
            prop.ActionClass.Add("BillingAccount")
            prop.ActionClass.Add("BillingCycleHistory")
            Return prop
        End Function
        ''' <summary>
        ''' Assigns m_DbFields as it builds, so every call replaces any cached list. DBFields only
        ''' calls this when the cache is empty.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            'this table is actually identified by it's account's guid field.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            ' The report-output switches are all Boolean, all created with False in the third
            ' argument, and all use the ProgramControlOrBlank default, unlike the GUID column.
            m_DbFields.Add(New DBField(TableName, Fields.Mailed_Report_PDF_To_File.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Mailed_Report_PDF_To_Printer.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Account_Summary_XLS.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Call_Detail_XLS.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Call_Detail_Tab_Delimited.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.One_Time_Charges_Tab_Delimited.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Recurring_Charges_Tab_Delimited.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Report_To_Xml.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            m_DbFields.Add(New DBField(TableName, Fields.Combined_Detail_XLS.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank))
            ' These eight section permission flags match the switches above but also carry a
            ' description string, passed after three skipped optional arguments.
            m_DbFields.Add(New DBField(TableName, Fields.ReadAccount.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may read the account report."))
            m_DbFields.Add(New DBField(TableName, Fields.WriteAccount.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may change the account report."))
            m_DbFields.Add(New DBField(TableName, Fields.ReadBilling.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may read the billing report."))
            m_DbFields.Add(New DBField(TableName, Fields.WriteBilling.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may change the billing report."))
            m_DbFields.Add(New DBField(TableName, Fields.ReadSummary.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may read the summary report."))
            m_DbFields.Add(New DBField(TableName, Fields.WriteSummary.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may change the summary report."))
            m_DbFields.Add(New DBField(TableName, Fields.ReadItems.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may read the items report."))
            m_DbFields.Add(New DBField(TableName, Fields.WriteItems.ToString, False, GetType(Boolean), 0, DbFieldDefault.ProgramControlOrBlank, , , , "Whether the user may change the items report."))

            ' Subclass columns are appended after every base column, so the base columns keep
            ' their order. The hook receives the same collection that is returned and cached.
            GetFields_AddAdditionalFields(m_DbFields)
            Return m_DbFields
        End Function
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first reader of DBFields, including Fn and the default indexer,
                ' triggers GetFields. Later readers get the cached collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' dsNew must already contain a table named TableName, because both this method and the
        ''' subclass hook index dsNew.Tables by that name.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'one account per row in this table.
            'This allows them to delete an account and set it 
            'to use the default settings again. 
            '".System" because you cannot create an account with this name.
            'This also guarantees there is only one default setting row.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

            'id like to confirm that the account id exists, 
            'but I dont have a location to place the reference because there may not be
            'an account with id ".System"
            CreateTableConstraints_Add(dsNew)
        End Sub
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks up the field by the enum member's text. For example, Fields.ReadBilling
                ' finds the column added as "ReadBilling".
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Unlike the currency schema classes, this returns the DBField's PermName rather
                ' than the enum text. Fn(Fields.GUID, True) gives TableName & "." & that PermName.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Allows the administrator to customize which reports get generated for Subscriber Portal."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Returns a one-item list each time. Its name, "Mailed_Report_PDF", is the shared prefix
        ''' of the two Mailed_Report_PDF_To_... columns, not a current Fields member.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ret As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
            Dim ci As Utility.ChangeSchemaItem
            ci = New Utility.ChangeSchemaItem("Mailed_Report_PDF", #8/1/2011#)
            ret.Add(ci)
            Return ret
        End Function

        ''' <summary>
        ''' Member names become the column names through ToString in GetFields, so renaming a member
        ''' renames its column and changes every Fn and indexer lookup.
        ''' </summary>
        Public Enum Fields
            GUID
            Mailed_Report_PDF_To_File
            Mailed_Report_PDF_To_Printer
            Account_Summary_XLS
            Call_Detail_XLS
            Call_Detail_Tab_Delimited
            One_Time_Charges_Tab_Delimited
            Recurring_Charges_Tab_Delimited
            Report_To_Xml
            Combined_Detail_XLS
            ' Whether the report sections (account, billing, summary, items) may be read and changed, which 018 BillingAccountExclude copies from the system preference to an account's.
            ReadAccount
            WriteAccount
            ReadBilling
            WriteBilling
            ReadSummary
            WriteSummary
            ReadItems
            WriteItems
        End Enum
        Public MustOverride Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Public MustOverride Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Protected MustOverride Sub CreateTableConstraints_Add(dsNew As DataSet)
        Protected MustOverride Sub GetFields_AddAdditionalFields(allFields As DBFieldCollection)
        ''' <summary>
        ''' GetFields passes this value to every DBField, so each subclass's table name is stamped
        ''' on the shared columns as well as on its own.
        ''' </summary>
        Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    End Class

End Namespace
