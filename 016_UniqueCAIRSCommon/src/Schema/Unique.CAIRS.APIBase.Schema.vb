' Defines schema descriptions for three tables tied to a standard report: email contacts, search
' key/value entries, and process history rows. Each class names its columns through a Fields enum,
' builds a field collection once into a Shared cache, and applies unique constraints, a foreign
' key to StandardReportMain and indexes to a DataSet it is handed. Fn and DBFieldItem both turn an
' enum member into its name, so the enum member names are the column names. The constraint,
' foreign-key and index methods expect dsNew to already hold a table under TableName, and the
' foreign key also needs the StandardReportMain table in the same DataSet.
Imports Unique.Utilities
Imports Unique.CAIRS.APIBase.Schema

Namespace Schema
#Region "Table schemas"

    ''' <summary>
    ''' Holds the people a standard report is emailed to, one row per address for each report,
    ''' linked to its parent report through StandardReportMainGUID.
    ''' </summary>
    Public Class StandardReportEmail
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Each member's ToString becomes a column name in GetFields, Fn and DBFieldItem, so
        ''' renaming a member renames the column everywhere at once.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardReportMainGUID
            Contact_First_Name
            Contact_Last_Name
            Contact_Primary_Number
            Email_Address
            Contact_Alternate_Number
            Standard_Report_Email_Misc_1
            Standard_Report_Email_Misc_2
            Standard_Report_Email_Misc_3
            Standard_Report_Email_Misc_4
            Standard_Report_Email_Misc_5

        End Enum

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, with "Users" as its only action class;
        ''' callers do not share the returned object.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim SchemaProperty As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties

            SchemaProperty.ActionClass.Add("Users")

            Return SchemaProperty
        End Function

        ''' <summary>
        ''' Every DBField, constraint and index in this class is keyed by this name, so the DataSet
        ''' table must use exactly the same name.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Builds the field list and returns it, for DBFields to store. Every member of Fields needs a
        ''' matching Add here, because DBFieldItem looks fields up by the enum name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim m_DbFields As New DBFieldCollection


            ' GUID is the key column; the zero length is passed for Guid columns, and only the
            ' String columns below give a length of 500.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Key))

            ' Marked SystemInsertsRequired because the row has no meaning without its parent
            ' report; this column is the one CreateForeignKeyConstraints links to
            ' StandardReportMain.GUID.
            m_DbFields.Add(New DBField(TableName, Fields.StandardReportMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="Relates to the Standared Report that this email is for"))

            ' The contact name, number and address columns are Strings of length 500 and carry no
            ' default option, unlike the two Guid columns above.
            m_DbFields.Add(New DBField(TableName, Fields.Contact_First_Name.ToString, True, GetType(String), 500, p_fieldDescription:="The first name of the person being contacted"))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Last_Name.ToString, True, GetType(String), 500, p_fieldDescription:="The last name of the person being contacted"))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Primary_Number.ToString, True, GetType(String), 500, p_fieldDescription:="The phone number of the person being contacted"))
            m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, True, GetType(String), 500, p_fieldDescription:="The email address of the person being contacted"))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Alternate_Number.ToString, True, GetType(String), 500, p_fieldDescription:="The alternate email address of the person being contacted"))

            ' Five general-purpose String columns, each length 500, with no default option passed.
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Email_Misc_1.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Email_Misc_2.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Email_Misc_3.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Email_Misc_4.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Email_Misc_5.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Shared, so the first DBFields read from any instance of this class builds the list and
        ''' every later instance reuses it; the GetFields local of the same name shadows it and is
        ''' the value stored here.
        ''' </summary>
        Private Shared m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Lazy build: Nothing means not built yet, so GetFields runs once and the cached
        ''' collection is returned from then on.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' The second constraint makes each email address unique within one report, e.g. two rows
        ''' with the same report GUID and the same Email_Address are rejected while the same address
        ''' under another report is allowed.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.StandardReportMainGUID), Fn(Fields.Email_Address)})
        End Sub
        ''' <summary>
        ''' Links StandardReportMainGUID to StandardReportMain.GUID by building a StandardReportMain
        ''' instance just to get its column name through Fn; Rule.Cascade is passed for both rule
        ''' arguments.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Dim SchMain As StandardReportMain = New StandardReportMain
            ADOMod.CreateForeignKey(dsNew, TableName, "StandardReportMain", Me.Fn(Fields.StandardReportMainGUID), SchMain.Fn(StandardReportMain.Fields.GUID), Rule.Cascade, "", Rule.Cascade)
        End Sub
        ''' <summary>
        ''' Non-unique index on the parent key so rows for one report can be found without a scan;
        ''' the composite unique constraint already covers uniqueness.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardReportMainGUID)})
        End Sub

        ''' <summary>
        ''' Default indexer, so schema(Fields.Email_Address) returns the DBField whose name matches
        ''' the enum member name added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.Email_Address) returns "Email_Address"; with IncludeTableInName True
        ''' it returns TableName &amp; ".Email_Address", for use where several tables share a query.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldNameE As String = WhichField.ToString
                If IncludeTableInName = True Then
                    FieldNameE = TableName & "." & FieldNameE
                End If
                Return FieldNameE
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Stores key/value search entries for a standard report together with the type of search, one
    ''' row per key for each report.
    ''' </summary>
    Public Class StandardReportSearch
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' As in the other schema classes, the member names here are used directly as column names.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardReportMainGUID
            SearchFieldKey
            SearchFieldValue
            SearchType
            Standard_Report_Search_Misc_1
            Standard_Report_Search_Misc_2
            Standard_Report_Search_Misc_3
            Standard_Report_Search_Misc_4
            Standard_Report_Search_Misc_5
        End Enum

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim SchemaProperty As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties

            SchemaProperty.ActionClass.Add("Users")

            Return SchemaProperty
        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Builds the field list and returns it, for DBFields to store. Every member of Fields needs a
        ''' matching Add here, because DBFieldItem looks fields up by the enum name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim m_DbFields As New DBFieldCollection


            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Key))

            m_DbFields.Add(New DBField(TableName, Fields.StandardReportMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="Relates to the Standard Report that this search is for."))
            ' Key, value and type are all SystemInsertsRequired, unlike the Misc columns, so a
            ' search row always carries all three.
            m_DbFields.Add(New DBField(TableName, Fields.SearchFieldKey.ToString, True, GetType(String), 500, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="Key for the search field."))
            m_DbFields.Add(New DBField(TableName, Fields.SearchFieldValue.ToString, True, GetType(String), 500, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="Value that is returned in response to the key."))
            m_DbFields.Add(New DBField(TableName, Fields.SearchType.ToString, True, GetType(String), 500, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="The type of search begin performed."))

            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Search_Misc_1.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Search_Misc_2.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Search_Misc_3.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Search_Misc_4.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Search_Misc_5.ToString, True, GetType(String), 500, p_fieldDescription:="Misc Field"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Shared cache filled once by DBFields from GetFields and reused by every instance of this
        ''' class.
        ''' </summary>
        Private Shared m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' GUID is unique per row, and the second constraint lets a key appear only once per
        ''' report: a repeated SearchFieldKey under the same StandardReportMainGUID fails.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.StandardReportMainGUID), Fn(Fields.SearchFieldKey)})
        End Sub
        ''' <summary>
        ''' Same cascading link to StandardReportMain.GUID as the email table, so both tables hang
        ''' off the same parent.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Dim SchMain As StandardReportMain = New StandardReportMain
            ADOMod.CreateForeignKey(dsNew, TableName, "StandardReportMain", Me.Fn(Fields.StandardReportMainGUID), SchMain.Fn(StandardReportMain.Fields.GUID), Rule.Cascade, "", Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Speeds up fetching every search row for one report.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardReportMainGUID)})
        End Sub

        ''' <summary>
        ''' The lookup key is the enum name, which matches the name GetFields gave that field.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name, or "table.column" when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldNameE As String = WhichField.ToString
                If IncludeTableInName = True Then
                    FieldNameE = TableName & "." & FieldNameE
                End If
                Return FieldNameE
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of search data for StandardReportMain"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


    End Class
    ''' <summary>
    ''' Records each run of a standard report with its schedule, run date and status, and also
    ''' reports columns removed from the table through IClsChangedSchema.
    ''' </summary>
    Public Class StandardReportProcessMain
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

        Public Enum Fields
            GUID
            StandardReportMainGUID
            StandardReportScheduleGUID
            Standard_Report_Process_Date
            Standard_Report_Process_Status
        End Enum

        ''' <summary>
        ''' Stored in the Byte column Standard_Report_Process_Status; the values 1, 4 and 8 all fit
        ''' in a Byte, and the field's dropdown lists these three members.
        ''' </summary>
        Public Enum StandardReportStatus
            Active = 1
            EndProcess = 4
            Failed = 8
        End Enum
        ''' <summary>
        ''' Same pattern as the other tables: a fresh properties object with "Users" as its action
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim SchemaProperty As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            SchemaProperty.ActionClass.Add("Users")
            Return SchemaProperty
        End Function

        ''' <summary>
        ''' Returns a new list on every call describing columns this table no longer has.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)

            ' Neither Standard_Report_Start_Date nor Standard_Report_Status appears in Fields, so
            ' both are reported as deleted fields, each with Date.MinValue as the second argument.
            changes.Add(Utility.ChangeSchemaItem.DeletedField("Standard_Report_Start_Date", Date.MinValue))
            changes.Add(Utility.ChangeSchemaItem.DeletedField("Standard_Report_Status", Date.MinValue))

            Return changes
        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the field list and returns it, for DBFields to store. Every member of Fields needs a
        ''' matching Add here, because DBFieldItem looks fields up by the enum name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim m_DbFields As New DBFieldCollection

            ' GUID is the key; the report, schedule, date and status columns that follow are all
            ' SystemInsertsRequired.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Key))

            m_DbFields.Add(New DBField(TableName, Fields.StandardReportMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="Relates this process to it's standard report."))

            m_DbFields.Add(New DBField(TableName, Fields.StandardReportScheduleGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="Relates this process to it's schedule."))
            ' DateTime and Byte columns also pass a zero length, as the Guid columns do.
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Process_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="The start date for this process."))
            ' EnumDropdownManagerClass ties the stored Byte to StandardReportStatus, so the chosen
            ' value is one of 1, 4 or 8.
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Process_Status.ToString, True, GetType(Byte), 0, DbFieldDefault.SystemInsertsRequired, p_fieldDescription:="The status of this process.", p_dropdownClass:=New DBField.EnumDropdownManagerClass(Of StandardReportStatus)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Shared cache of this class's field list, filled by the first DBFields read.
        ''' </summary>
        Private Shared m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Builds the list once through GetFields and returns the cached copy afterwards.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' The second constraint allows one process row per schedule per date: a second run with
        ''' the same StandardReportScheduleGUID and Standard_Report_Process_Date is rejected.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.StandardReportScheduleGUID), Fn(Fields.Standard_Report_Process_Date)})
        End Sub
        ''' <summary>
        ''' Builds instances of both parent schemas to read their column names, but only the
        ''' StandardReportMain link is passed to CreateForeignKey.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Dim SchReportMain As StandardReportMain = New StandardReportMain
            Dim SchSchedule As StandardReportSchedule = New StandardReportSchedule
            ' Cascading link from StandardReportMainGUID to StandardReportMain.GUID, the same form
            ' used by the email and search tables.
            ADOMod.CreateForeignKey(dsNew, TableName, "StandardReportMain", Me.Fn(Fields.StandardReportMainGUID), SchReportMain.Fn(StandardReportMain.Fields.GUID), Rule.Cascade, "", Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Composite index ordered by report then date, which serves lookups of one report's runs
        ''' in date order.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardReportMainGUID), Fn(Fields.Standard_Report_Process_Date)})
        End Sub

        ''' <summary>
        ''' Looks up the DBField whose name equals the enum member name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Builds the column name from the enum member, prefixed with TableName and a dot when
        ''' IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldNameE As String = WhichField.ToString
                If IncludeTableInName = True Then
                    FieldNameE = TableName & "." & FieldNameE
                End If
                Return FieldNameE
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of standard report process history and the related status."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
#End Region
End Namespace
