' Defines the schema for three linked tables: set templates, the buttons on a template, and the
' features attached to a template or to one of its buttons. Each class builds its field list once,
' on first access to DBFields, and caches it in m_DbFields. Against a DataSet supplied by the
' caller, each class then adds unique constraints, foreign keys and non-unique indexes for its
' table. Shared RelateToGUID helpers let other schemas point a foreign key at a class's GUID
' column, so buttons and features hang off a template through those helpers. The template class
' also supplies a dropdown manager that lists enabled templates, filtered by the set type and
' switch type of the set being edited, which it reads from the model state.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Search
Imports Unique.Utilities.DTO
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema.Helpers

Namespace Schema

    Partial Public Class StandardSetTemplate
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "IClsDatabaseSchema - Table Definition Related"

        ''' <summary>
        ''' Registers the table's own name as its only action class. The button and feature classes
        ''' add the literal "StandardSetTemplate" instead, so all three are grouped under that name.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            props.ActionClass.Add(TblName)

            Return props

        End Function

        ''' <summary>
        ''' Every field definition, constraint and index below takes its table name from here, so
        ''' they all target the same DataSet table.
        ''' </summary>
        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields directly as well as returning it, so any call rebuilds the collection
        ''' and replaces the cached one that DBFields hands out.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' The field is required and limited to 255 characters. Its uniqueness per switch type
            ' is not set here; the composite constraint in CreateTableConstraints enforces it.
            m_DbFields.Add(New DBField(TableName, Fields.Set_Template_Name.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "The name of the set template.  Must be unique within a specified switch type."))
            ' Each of the three byte or GUID reference fields gets its own dropdown: switch types
            ' come from Switch, set types from SetType, and change behaviors are built from the
            ' SetChangeBehavior enum.
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "The type of switch that this template relates to.", False, Switch.DropdownManagerForSwitchType()))
            m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.EmptyGuid, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to the set type that this template relates to.", False, New SetType.DropdownManager))
            m_DbFields.Add(New DBField(TableName, Fields.Set_Change_Behavior.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "Determines how a set template affects the way features are managed on a set once the template is assigned.", False, New DBField.DropdownManagerClass(GetType(DTO.Table.StandardSetTemplate.SetChangeBehavior))))
            ' Defaults to Zero, meaning not disabled. The template dropdown below only lists rows
            ' where this column is False.
            m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString, True, GetType(Boolean), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "If disabled, this set template will not be available in the set template dropdown on a standard set."))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Built lazily: the first read calls GetFields and later reads return the same collection.
        ''' DBFieldItem and anything that looks up a field by name go through here.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

#End Region

#Region "Constraints and Indexes"

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Unique constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' The key is composite, so a name may repeat across switch types. For example, "Basic"
            ' may exist for switch type 1 and switch type 2, but not twice for switch type 1.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Set_Template_Name), Fn(Fields.Switch_Type)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Rule.None is passed for both delete and update, so no cascade is requested from the
            ' set type to its templates.
            SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Data.Rule.None, Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' Indexes the column the dropdown filters on when the set has a set type.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SetTypeGUID)})

        End Sub

#End Region

#Region "Fields"

        ''' <summary>
        ''' Member names become column names through ToString throughout the class, so renaming a
        ''' member renames the column it refers to.
        ''' </summary>
        Public Enum Fields
            GUID
            Set_Template_Name
            Switch_Type
            SetTypeGUID
            Set_Change_Behavior
            Disabled
        End Enum

        ''' <summary>
        ''' Indexer by enum: schema(Fields.Disabled) looks the field up by its name in DBFields,
        ''' building the collection first if needed.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name, or a qualified one on request. For example,
        ''' Fn(Fields.Disabled, True) gives TableName &amp; ".Disabled".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRtn As String = WhichField.ToString

                If IncludeTableInName Then
                    strRtn = TableName & "." & strRtn
                End If

                Return strRtn
            End Get
        End Property

#End Region

        ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Dropdown for choosing a template. Its rows are built on demand from the model state, not
        ''' loaded ahead of time.
        ''' </summary>
        Class DropdownManager

            Inherits DBField.DropdownManagerClass

            Public Sub New()
                ' Marks the manager as custom and not preloaded; CustomDropdown below supplies the
                ' rows each time.
                m_hasCustomDropdown = True
                DropDownIsPreloaded = False
            End Sub

            ''' <summary>
            ''' Starts from an empty table shaped by DropdownTableStandard, then adds one GUID/name
            ''' row per matching template. It returns that empty table unchanged when the set has no
            ''' switch yet, or in insert mode with no set.
            ''' </summary>
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                ' The display table name is derived from the column the dropdown is bound to, so
                ' the shape of the result follows the calling column.
                Dim filterTableName = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
                Dim util As New Utility.DropdownTableStandard(filterTableName, GetType(String))
                Dim dt = Helpers.Utility.GetDataTableFromSchema(util, False, False)

                ' Every query sorts by template name and excludes disabled templates. The filters
                ' added further on narrow this base query.
                Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists
                args.OrderByDefaultList.Add(New DAODataCommand.SortItem(StandardSetTemplate.Fields.Set_Template_Name.ToString))
                args.SearchGroup.Items.Add(New Unique.Utilities.Search.Item(StandardSetTemplate.Fields.Disabled.ToString, "=", False, DbType.Boolean, "", SimpleSqlFunctionType.None))

                ' The set being edited, if the model state holds exactly one recognisable row;
                ' otherwise Nothing.
                Dim dtoSet = TryGetSetDTO(dropArgs.ModelState)
                If dtoSet IsNot Nothing Then
                    ' A bulk-import default yields a DTO carrying only SwitchGUID, so its
                    ' SetTypeGUID is Guid.Empty and the set-type filter is skipped. Templates are
                    ' then filtered by switch type alone.
                    If Not dtoSet.SetTypeGUID = Guid.Empty Then
                        'add set type to dropdown when available
                        args.SearchGroup.Items.Add(New Unique.Utilities.Search.Item(StandardSetTemplate.Fields.SetTypeGUID.ToString, "=", dtoSet.SetTypeGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
                    End If
                    ' The check runs after the set-type filter is added. With no switch, that
                    ' filter is never used, because the empty table returns before any query.
                    If dtoSet.SwitchGUID = Guid.Empty Then
                        'no switch yet - don't populate dropdown until a switch is selected
                        Return dt
                    End If
                    'add switch type filter to dropdown
                    Dim switchDto = DAODataCommand.CommonQuery(Of DTO.Table.Switch.DTOBasic).Single(dtoSet.SwitchGUID)
                    ' Templates carry a switch type, not a switch. The switch is loaded by its
                    ' GUID so its SwitchType byte can filter them: a switch of type 3 shows only
                    ' templates with Switch_Type = 3.
                    args.SearchGroup.Items.Add(New Unique.Utilities.Search.Item(StandardSetTemplate.Fields.Switch_Type.ToString, "=", switchDto.SwitchType, DbType.Byte, "", SimpleSqlFunctionType.None))
                ElseIf dropArgs.ModelState.ActionKey.Contains(".INSERT") Then
                    'no dto passed in and no guid. we are in insert mode. don't populate dropdown, it would allow users to select all set templates from all switch types rather than from the appropriate set type. Prevents selecting from wrong switch type which wouldn't be discovered until save.
                    Return dt
                End If

                ' Reached in two cases: with a set that has a switch, or with no set outside
                ' insert mode. In the second case only the Disabled filter applies, so enabled
                ' templates of every switch type are listed.
                Dim list = DAODataCommand.CommonQuery(Of DTO.Table.StandardSetTemplate.DTOBasic).List(args)

                For Each templateDto In list
                    ' Each row stores the template GUID as its value alongside the template name.
                    util.AddToTable(dt, templateDto.GUID, templateDto.SetTemplateName)
                Next

                Return dt
            End Function

            ''' <summary>
            ''' Get Set Device DTO when available.
            ''' </summary>
            ''' <param name="p_modelState">Model State Provided by Processor</param>
            ''' <returns>A reference to a set DTO Basic</returns>
            Private Function TryGetSetDTO(ByVal p_modelState As Unique.Utilities.ModelState) As DTO.Table.StandardSetDevice.DTOBasic
                ' Only a single row can identify one set. Zero rows, several rows or an
                ' unrecognised table all give Nothing.
                Dim dtPrimary As DataTable = TryGetPrimaryDataTable(p_modelState)

                If Not IsDataTableWithRows(dtPrimary) Then
                    Return Nothing
                End If

                ' With two or more rows, no single set is chosen. CustomDropdown then falls to its
                ' insert-mode check: an empty list when inserting, otherwise every enabled
                ' template.
                If dtPrimary.Rows.Count > 1 Then
                    Return Nothing
                End If

                ' The primary table's name picks the mapping. Rows from StandardSetDevice map
                ' straight to the set DTO, and the first (only) row is used.
                If dtPrimary.TableName = "StandardSetDevice" Then
                    Return Transfer.From.DataTable(Of DTO.Table.StandardSetDevice.DTOBasic)(dtPrimary).First
                ElseIf dtPrimary.TableName = "BulkImportProjectStandardSetDefault" Then
                    ' Only SwitchGUID is copied into a fresh set DTO. Every other property keeps
                    ' its default, which is why the set-type filter is skipped for this source.
                    Dim dtoBule As DTO.Table.BulkImportProjectStandardSetDefault.DTOBasic = Transfer.From.DataTable(Of DTO.Table.BulkImportProjectStandardSetDefault.DTOBasic)(dtPrimary).First
                    Dim dtoSet As New DTO.Table.StandardSetDevice.DTOBasic
                    dtoSet.SwitchGUID = dtoBule.SwitchGUID
                    Return dtoSet
                Else
                    Return Nothing
                End If

            End Function

            ''' <summary>
            ''' Get Primary Data Table when available
            ''' </summary>
            ''' <param name="p_modelState">Model State Provided by Processor</param>
            ''' <returns>A reference to a DataTable.</returns>
            ''' <remarks>The processor must put this item into the model state when it is available, otherwise this function can not return a datatable</remarks>
            Private Function TryGetPrimaryDataTable(ByVal p_modelState As Unique.Utilities.ModelState) As DataTable
                ' Prefers the "DataSet" entry when it has rows and takes its first table as the
                ' primary. Otherwise it falls back to the "DataTable" entry. TryCast gives Nothing
                ' when an entry is not of the expected type.
                Dim dsTestDataSet As DataSet = TryCast(p_modelState.HashTable("DataSet"), DataSet)
                If IsDatasetWithRows(dsTestDataSet) Then
                    Return dsTestDataSet.Tables(0)
                End If
                Dim dtTestDataTable As DataTable = TryCast(p_modelState.HashTable("DataTable"), DataTable)
                Return dtTestDataTable
            End Function

        End Class

        ''' <summary>
        ''' This function constraints StandardSetTemplate
        ''' </summary>
        ''' <param name="DeleteRule">Allows allow or disallow deletes for any records referring to this table.</param>
        ''' <param name="UpdateRule">Allows allow or disallow updates for any records referring to this table.</param>
        ''' <remarks>Called from other table schemas within IClsDatabaseSchema.CreateForeignKeyConstraints</remarks>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)

            ' A fresh instance supplies this table's name and GUID column name. The caller's table
            ' and column become the referencing side, with the caller's rules passed through
            ' unchanged.
            Dim schema As New StandardSetTemplate
            CreateForeignKey(p_dsNew, p_TableToRelate, schema.TableName, p_GUIDFieldToRelate, schema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub

        ''' <summary>
        ''' Create a schema relationship for this table looking at the GUID field.
        ''' </summary>
        ''' <remarks>Called by classes which bind to this table and refer to this table's guid.</remarks>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim schema As New StandardSetTemplate
            ' The relationship is keyed on GUID and carries Set_Template_Name as its accompanying
            ' column.
            Return New DBField.SchemaRelationship(schema, StandardSetTemplate.Fields.GUID.ToString, New String() {Fields.Set_Template_Name.ToString})
        End Function

    End Class

    Partial Public Class StandardSetTemplateButton
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "IClsDatabaseSchema - Table Definition Related"

        ''' <summary>
        ''' Uses the template's action class name, not this table's own, so buttons are grouped with
        ''' templates.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            props.ActionClass.Add("StandardSetTemplate")

            Return props

        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Like the template's GetFields, this replaces m_DbFields on every call and ends with a
        ''' version-stamp field built by a shared helper.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Is_Primary.ToString, True, GetType(Boolean), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "Determines whether or not this is the primary button for this phone.  The primary button should have a related directory listing."))
            ' Button_Number is optional here (the third argument is False). It has no unique
            ' constraint, so duplicate numbers within a template are not blocked by this schema.
            m_DbFields.Add(New DBField(TableName, Fields.Button_Number.ToString, False, GetType(Int16), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "The button number, if any."))
            Dim buttonTypeField = New DBField(TableName, Fields.Button_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "The type of button.  This field is required.")
            ' Button types reuse the dropdown from SetTypeButton, so template buttons offer the
            ' same type list as set-type buttons.
            buttonTypeField.DropdownManager = SetTypeButton.DropdownManagerForButtonType
            m_DbFields.Add(buttonTypeField)
            m_DbFields.Add(New DBField(TableName, Fields.Button_Channel.ToString, False, GetType(Integer), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "The button channel, if any.  This may be used for ISDN sets."))
            m_DbFields.Add(New DBField(TableName, Fields.Expansion_Group_Number.ToString, False, GetType(Integer), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "Expansion Group Number, if this button is included in an expansion module (addon)."))
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "The related set template."))
            ' The Fields enum ends with a VersionStamp member matching this added field.
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))
            Return m_DbFields

        End Function

        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

#End Region

#Region "Constraints and Indexes"

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Unique constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Cascade is passed for both rules, so the relation asks for a template's deletes and
            ' key changes to carry to its buttons.
            StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateGUID), Data.Rule.Cascade, Data.Rule.Cascade)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' Indexes the template link used to find a template's buttons.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardSetTemplateGUID)})

        End Sub

#End Region

#Region "Fields"

        ''' <summary>
        ''' As with the template, these names become column names through ToString.
        ''' </summary>
        Public Enum Fields
            GUID
            Is_Primary
            Button_Number
            Button_Type
            Button_Channel
            Expansion_Group_Number
            StandardSetTemplateGUID
            VersionStamp
        End Enum

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as the template's Fn: for example, Fn(Fields.Button_Number, True) gives
        ''' TableName &amp; ".Button_Number".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRtn As String = WhichField.ToString

                If IncludeTableInName Then
                    strRtn = TableName & "." & strRtn
                End If

                Return strRtn
            End Get
        End Property

#End Region

        ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This function constraints StandardSetTemplateButton
        ''' </summary>
        ''' <param name="DeleteRule">Allows allow or disallow deletes for any records referring to this table.</param>
        ''' <param name="UpdateRule">Allows allow or disallow updates for any records referring to this table.</param>
        ''' <remarks>Called from other table schemas within IClsDatabaseSchema.CreateForeignKeyConstraints</remarks>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            ' The feature schema calls this with Rule.None, so removing a button requests no
            ' cascade to features that reference it.
            Dim schema As New StandardSetTemplateButton
            CreateForeignKey(p_dsNew, p_TableToRelate, schema.TableName, p_GUIDFieldToRelate, schema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Create a schema relationship for this table looking at the GUID field.
        ''' </summary>
        ''' <remarks>Called by classes which bind to this table and refer to this table's guid.</remarks>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim schema As New StandardSetTemplateButton
            ' Keyed on GUID with Button_Number as the accompanying column. The feature schema
            ' attaches this to its StandardSetTemplateButtonGUID field.
            Return New DBField.SchemaRelationship(schema, StandardSetTemplateButton.Fields.GUID.ToString, New String() {Fields.Button_Number.ToString})
        End Function

    End Class

    Partial Public Class StandardSetTemplateButtonFeature
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "IClsDatabaseSchema - Table Definition Related"

        ''' <summary>
        ''' Grouped under the template's action class, like the buttons.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            props.ActionClass.Add("StandardSetTemplate")

            Return props

        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Every feature names its template, whether or not it belongs to a button.
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.EmptyGuid, Nothing, Nothing, DBField.SqlAggregateType.None, "The template that this feature relates to."))
            ' The only field here given a schema relationship. It points at template buttons and
            ' is optional, so a feature with no button belongs to the template as a whole.
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateButtonGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.EmptyGuid, StandardSetTemplateButton.GUIDRelationship, Nothing, DBField.SqlAggregateType.None, "The standard button that this feature relates to.  Null if this is a template feature."))
            ' Required link to the switch feature code, constrained in CreateForeignKeyConstraints
            ' through SwitchFeatureCode.RelateToCodeGUID.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchFeatureCodeGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.EmptyGuid, Nothing, Nothing, DBField.SqlAggregateType.None, "Feature Reference - Relates to the specific implementation of a feature for the switch type that relates to the currently selected switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Feature_Text.ToString, False, GetType(String), 0, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "The exact text from the switch, which describes this feature, if any."))
            ' Optional Int32 position used to order features that share a template and button.
            m_DbFields.Add(New DBField(TableName, Fields.Feature_Position.ToString, False, GetType(Int32), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "The position of the feature if in a list of multiple features.  Features with no position will be displayed first."))

            Return m_DbFields

        End Function

        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

#End Region

#Region "Constraints and Indexes"

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Unique constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' A feature reaches its template directly, with cascade. Deleting a template therefore
            ' requests cascades both to its buttons and, separately, to all its features,
            ' including template-level ones with no button.
            StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateGUID), Data.Rule.Cascade, Data.Rule.Cascade)
            ' The button and switch-feature-code links pass Rule.None for both rules, so no
            ' cascade is requested from either of them.
            StandardSetTemplateButton.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateButtonGUID), Data.Rule.None, Data.Rule.None)
            SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.SwitchFeatureCodeGUID), Data.Rule.None, Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The composite index matches the lookup of a template's features for one button,
            ' ordered by position. The two single-column indexes cover the button and
            ' switch-feature-code foreign keys on their own.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardSetTemplateGUID), Fn(Fields.StandardSetTemplateButtonGUID), Fn(Fields.Feature_Position)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardSetTemplateButtonGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchFeatureCodeGUID)})
        End Sub

#End Region

#Region "Fields"

        ''' <summary>
        ''' Field names double as column names through ToString, as in the other two classes.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardSetTemplateGUID
            StandardSetTemplateButtonGUID
            SwitchFeatureCodeGUID
            Switch_Feature_Text
            Feature_Position
        End Enum

        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as the other classes: for example, Fn(Fields.Feature_Position, True)
        ''' gives TableName &amp; ".Feature_Position".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRtn As String = WhichField.ToString

                If IncludeTableInName Then
                    strRtn = TableName & "." & strRtn
                End If

                Return strRtn
            End Get
        End Property

#End Region

        ReadOnly Property Description As String
            Get
                Return "Manages features on standard set device buttons."
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This function constraints StandardSetTemplateButtonFeature
        ''' </summary>
        ''' <param name="DeleteRule">Allows allow or disallow deletes for any records referring to this table.</param>
        ''' <param name="UpdateRule">Allows allow or disallow updates for any records referring to this table.</param>
        ''' <remarks>Called from other table schemas within IClsDatabaseSchema.CreateForeignKeyConstraints</remarks>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            ' Mirrors the other RelateToGUID helpers: a fresh instance supplies the table name and
            ' GUID column, and the caller's rules pass through unchanged. This class defines no
            ' GUIDRelationship.
            Dim schema As New StandardSetTemplateButtonFeature
            CreateForeignKey(p_dsNew, p_TableToRelate, schema.TableName, p_GUIDFieldToRelate, schema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

    End Class

End Namespace
