' Defines two table schemas for advanced sync options and the dropdown that lists the option
' choices. The first schema holds options attached to a switch sync project, and the second holds
' options attached to a single switch sync log. Each class builds its field list lazily on the
' first read of DBFields. Fn and the default DBFieldItem property turn a Fields member into its
' column name or DBField by the member's ToString text. The constraint and foreign-key methods
' take a DataSet that already contains the class's table under TableName, and add unique keys and
' the parent relation to it. Both classes tag their meta properties with the action class
' "Switch".
Imports Unique.CUtil
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ADOMod.Schema
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchSyncAdvancedDefault
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Constructor/Properties"
#Region "Table Name"
        ''' <summary>
        ''' Every constraint method uses this as the key into the DataSet's Tables collection, and
        ''' Fn uses it as the prefix when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region 'Table Name
#Region "Meta Properties"
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on each call and adds only the action class "Switch",
        ''' leaving everything else as the new object holds it.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchMeta As New MetaSchemaProperties()
            'Only put things here to OVERRIDE the default behavior
            SchMeta.ActionClass.Add("Switch")
            Return SchMeta
        End Function
#End Region 'Meta Properties
#End Region 'Constructor/Properties
#Region "Fields"
        ''' <summary>
        ''' Each member's ToString text is the column name, because GetFields, Fn and DBFieldItem
        ''' all use it, so renaming a member renames the column and its lookups together.
        ''' </summary>
        Public Enum Fields
            GUID            'ROW GUID
            SwitchSyncProjectGUID 'Switch Sync Project GUID
            Advanced_Sync_Option 'Advanced Sync Option
        End Enum
        'This object holds all of the field definitions for the table.  These are used several ways.
        'This information is used in code.  
        'Default data values can be set here as well.  
        Private m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' Built once on the first read and cached in m_DbFields, so later reads return the same
        ''' collection and changes made to its fields persist for this instance.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection and returns it, so calling it after the first
        ''' DBFields read would drop the cached fields. Fields are added in enum order, and the
        ''' description text is the string passed after the aggregate type.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' GUID passes DbFieldDefault.Excluded and no description, while both other columns
            ' pass Included.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Excluded, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchSyncProjectGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "The switch sync that this advanced option is used for.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Advanced_Sync_Option.ToString, True, GetType(String), 255, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "The advanced sync option to use for syncs.", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function
#End Region
#Region "Constraints"
        ''' <summary>
        ''' dsNew must already contain a table named TableName, because dsNew.Tables(TableName) is
        ''' used directly with no check.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'GUIDs should be unique
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

            ' A project can list each advanced option only once, because the pair of project GUID
            ' and option text must be unique, while the same option may appear under different
            ' projects.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchSyncProjectGUID), Fn(Fields.Advanced_Sync_Option)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relates SwitchSyncProjectGUID to the switch sync project table in dsNew, passing
            ' Cascade for both rule arguments.
            SwitchSyncProject.RelateToSwitchSyncProjectGuid(dsNew, TableName, Fn(Fields.SwitchSyncProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Indexes will be created as needed
        End Sub
#End Region
#Region "Utility"
        ''' <summary>
        ''' Returns the enum member's name, e.g. Fields.Advanced_Sync_Option gives
        ''' "Advanced_Sync_Option", or TableName followed by ".Advanced_Sync_Option" when
        ''' IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRet As String = WhichField.ToString
                If IncludeTableInName Then strRet = TableName & "." & strRet
                Return strRet
            End Get
        End Property
        ''' <summary>
        ''' This is the default property, so instance(Fields.GUID) returns that DBField, and reading
        ''' it triggers the lazy build of DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Default advanced options for sync."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region 'Utility
    End Class
    Partial Public Class SwitchSyncAdvancedInstance
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Constructor/Properties"
#Region "Table Name"
        ''' <summary>
        ''' Used as the key into dsNew.Tables by the constraint methods, and as the prefix Fn adds
        ''' when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region 'Table Name
#Region "Meta Properties"
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchMeta As New MetaSchemaProperties()
            'Only put things here to OVERRIDE the default behavior
            SchMeta.ActionClass.Add("Switch")
            Return SchMeta
        End Function
#End Region 'Meta Properties
#End Region 'Constructor/Properties
#Region "Fields"
        Public Enum Fields
            GUID            'ROW GUID
            SwitchSyncLogGUID 'Switch Sync Log GUID
            Advanced_Sync_Option 'Advanced Sync Option
        End Enum
        'This object holds all of the field definitions for the table.  These are used several ways.
        'This information is used in code.  
        'Default data values can be set here as well.  
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Uses the same three-column layout as SwitchSyncAdvancedDefault, except that the parent
        ''' column is SwitchSyncLogGUID. Advanced_Sync_Option also receives a
        ''' DropdownAdvancedSyncOptions instance, where the Default class passes Nothing in that
        ''' position.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Excluded, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchSyncLogGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "The switch sync log record is for a specific sync.  These options relate only to that specific sync.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Advanced_Sync_Option.ToString, True, GetType(String), 255, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "The advanced sync option to use for syncs.", False, New DropdownAdvancedSyncOptions, False, Nothing, Nothing))
            Return m_DbFields
        End Function
#End Region
#Region "Constraints"
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'GUIDs should be unique
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

            ' The unique pair stops the same option text from being stored twice for one sync log.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchSyncLogGUID), Fn(Fields.Advanced_Sync_Option)}) 'This is unique per sync per advanced option
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Only three arguments are passed here, unlike the project relation in the Default
            ' class, so no Rule values are supplied for this relation.
            SwitchSyncLog.RelateToSwitchSyncLogGuid(dsNew, TableName, Fn(Fields.SwitchSyncLogGUID))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Indexes will be created as needed
        End Sub
#End Region
#Region "Utility"
        ''' <summary>
        ''' Returns the enum text, e.g. Fields.SwitchSyncLogGUID gives "SwitchSyncLogGUID", or
        ''' TableName followed by ".SwitchSyncLogGUID" when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRet As String = WhichField.ToString
                If IncludeTableInName Then strRet = TableName & "." & strRet
                Return strRet
            End Get
        End Property
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Advanced options for a single sync process."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region 'Utility
#Region "Dropdowns"
        ''' <summary>
        ''' Supplies the choice list for Advanced_Sync_Option as a DataTable with one row per option
        ''' and an extra Description column.
        ''' </summary>
        Public Class DropdownAdvancedSyncOptions
            Inherits DBField.DropdownManagerClass

            ''' <summary>Name of the column CustomDropdown adds for each option's description.</summary>
            Public Const DESCRIPTION_COLUMN As String = "Description"

            ''' <summary>
            ''' Sets the inherited m_hasCustomDropdown flag to True, while CustomDropdown below is
            ''' the override that produces the rows.
            ''' </summary>
            Public Sub New()
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' Builds the table from a DropdownTableStandard whose key column takes the name of the
            ''' column being edited, so the returned rows line up with
            ''' dropArgs.DataColumnForDropdown. The result always holds the same two rows, in the
            ''' order added.
            ''' </summary>
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                'Return the custom dropdown
                Dim ctMyDropTable As Utility.DropdownTableStandard = New Utility.DropdownTableStandard(dropArgs.DataColumnForDropdown.ColumnName, GetType(String))
                Dim dt As System.Data.DataTable = CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(ctMyDropTable, False, False)
                ' This column must be added before AddMatchingKey runs, because AddMatchingKey
                ' writes into it on each new row.
                dt.Columns.Add(New System.Data.DataColumn(DESCRIPTION_COLUMN, GetType(String)))
                AddMatchingKey(ctMyDropTable, dt, "Include Detailed Performance Metrics", "Adds performance metrics in the detail records for each sync log.")
                AddMatchingKey(ctMyDropTable, dt, "Match by Number", "Matches by directory number instead of port.  This is useful during a database conversion when the data in cairs does not have the correct port name")

                Return dt
            End Function

            ''' <summary>
            ''' Adds one row through AddToTable, passing the option text for both of its value
            ''' arguments, then stores the description on the returned row.
            ''' </summary>
            Private Sub AddMatchingKey(schDrop As Utility.DropdownTableStandard, dtDrop As DataTable, value As String, description As String)
                Dim r = schDrop.AddToTable(dtDrop, value, value)
                r(DESCRIPTION_COLUMN) = description
            End Sub

            Public Class Keys
            End Class
        End Class
#End Region
    End Class
End Namespace
