' Describes the table of email contacts attached to a preventive maintenance job, for a schema
' layer that builds tables from DBField definitions. DBFields builds the field list on first read
' and caches it in m_DbFields. Both the default indexer and Fn turn a Fields member into a column
' name with ToString, so the enum names and the registered column names must stay identical. The
' constraint and foreign-key methods work on a DataSet that already holds the table under TblName.
' They add uniqueness on the row key and on the job-and-address pair, then a cascading link to the
' parent job table.
Imports Unique.Utilities

Namespace Schema


    'Note Microsoft help indicates that the structure below can be used to name the items instead
    ' of regulard calls that reference them.
    Public Class PreventiveMaintenanceJobEmail
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        '-- INSERT THIS CODE INTO YOUR DBTABLE CLASS NAME--
        '--// START CUT HERE

#Region " Schema Definitions "
        ''' <summary>
        ''' Cache for the column definitions; it is Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Const TblName As String = "tblPreventiveMaintenanceJobEmail"

        ''' <summary>
        ''' Builds a new properties object on every call and tags the table with the single action
        ''' class "WorkOrder".
        ''' </summary>
        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ReturnProperties As New Meta.DBSchema.MetaSchemaProperties
            ReturnProperties.ActionClass.Add("WorkOrder")
            Return ReturnProperties
        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Enum Fields
            GUID
            PreventiveMaintenanceJobMainGUID
            Contact_Name
            Email_Address
            Contact_Primary_Number
            Contact_Alternate_Number
            Preventive_Maintenance_Job_Email_Misc_1
            Preventive_Maintenance_Job_Email_Misc_2
            Preventive_Maintenance_Job_Email_Misc_3
            Preventive_Maintenance_Job_Email_Misc_4
            Preventive_Maintenance_Job_Email_Misc_5
        End Enum

        ''' <summary>
        ''' Registers one DBField per Fields member, in enum order, each named from the member's
        ''' ToString. The Boolean argument is True for the key, job link, name and address, and
        ''' False for the phone and misc columns. A Fields member added without a matching entry
        ''' here leaves DBFieldItem with no definition to return for it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The row key defaults to a new GUID; every other column passes DbFieldDefault.None.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.PreventiveMaintenanceJobMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, Nothing, , , _
                                       "Relates to the Preventive Maintenance Job that this email is for."))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, True, GetType(String), 100, DbFieldDefault.None, Nothing, , , _
                                       "The name of the person being contacted"))
            m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, True, GetType(String), 255, DbFieldDefault.None, Nothing, , , _
                                       "The email address of the person to contact when maintenance needs to start."))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Primary_Number.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, , , _
                                       "The primary contact phone number of the person to be emailed."))
            m_DbFields.Add(New DBField(TableName, Fields.Contact_Alternate_Number.ToString, False, GetType(String), 50, DbFieldDefault.None, Nothing, , , _
                                       "An alternate contact phone number of the person to be emailed."))
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Email_Misc_1.ToString, False, GetType(String), 100, DbFieldDefault.None, Nothing, , , _
                                       "Extra information to track related to the person being contacted."))
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Email_Misc_2.ToString, False, GetType(String), 100, DbFieldDefault.None, Nothing, , , _
                                       "Extra information to track related to the person being contacted."))
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Email_Misc_3.ToString, False, GetType(String), 100, DbFieldDefault.None, Nothing, , , _
                                       "Extra information to track related to the person being contacted."))
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Email_Misc_4.ToString, False, GetType(String), 100, DbFieldDefault.None, Nothing, , , _
                                       "Extra information to track related to the person being contacted."))
            m_DbFields.Add(New DBField(TableName, Fields.Preventive_Maintenance_Job_Email_Misc_5.ToString, False, GetType(String), 100, DbFieldDefault.None, Nothing, , , _
                                       "Extra information to track related to the person being contacted."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the collection on first access, so later reads return the same instance instead
        ''' of rebuilding it.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Precondition: dsNew must already contain a table named tblPreventiveMaintenanceJobEmail,
        ''' because the table is fetched by that name.
        ''' </summary>
        Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Passing the job link and the address in one call targets the pair, so an address can
            ' appear under many jobs but only once per job.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.PreventiveMaintenanceJobMainGUID), Fn(Fields.Email_Address))

        End Sub

        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Points the job link at the parent job table's GUID, with Rule.Cascade as both the
            ' delete rule and the update rule.
            PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobMainGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Default indexer, so an instance indexed with Fields.Email_Address returns the DBField
        ''' registered under "Email_Address".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name, or the name qualified with the table when asked; for
        ''' example, Fn(Fields.Contact_Name, True) yields
        ''' "tblPreventiveMaintenanceJobEmail.Contact_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ReturnString As String = WhichField.ToString
                If IncludeTableInName Then ReturnString = TableName & "." & ReturnString
                Return ReturnString
            End Get
        End Property

#End Region

        ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
