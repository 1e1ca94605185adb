' Declares four table schemas: sync history per switch, a link from data changes to the sync run
' that processed them, and the TDM-to-VoIP association sets and their item rows. Each class lists
' its columns in a Fields enum. It builds a matching DBFieldCollection lazily on the first read of
' DBFields. It then adds constraints, foreign keys and indexes to a DataSet passed in as dsNew,
' always finding its own table with dsNew.Tables(TableName). Fn turns an enum member into a column
' name. Shared RelateTo… methods let other tables point a foreign key at this table's GUID column.
Imports System.Data.SqlClient
Imports System.Data
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

#Region "Switch Sync History"

    Partial Public Class SwitchSyncHistory

        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Each member's ToString is the column name passed to DBField in GetFields, and
        ''' DBFieldItem looks fields up by that same text, so renaming a member renames the column
        ''' and the lookup key together.
        ''' </summary>
        Public Enum Fields

            'Field should follow define exactly unless this enum is explicitly used to map to insert 
            'or Rowset data or if the fields should be intentionally different.
            GUID
            SwitchGUID
            Start_Date
            End_Date
            Status_Value
            Status_Message
            Sync_Scope
            Sync_Local_Changes
            Sync_Switch_Changes

        End Enum

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, listing the four action class names
        ''' tied to this table.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add("SwitchSync")
            metaProperties.ActionClass.Add("SwitchSyncRequest")
            metaProperties.ActionClass.Add("SwitchSyncScheduleMain")
            metaProperties.ActionClass.Add("SwitchSyncScheduleDetail")
            Return metaProperties

        End Function

        ''' <summary>
        ''' Implements TableOrViewName, so the name TblName returns is the key every
        ''' dsNew.Tables(TableName) lookup below depends on.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Replaces m_DbFields with a new collection on each call, so calling it again discards
        ''' field objects already handed out. DBFields only calls it while m_DbFields is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Me.m_DbFields = New DBFieldCollection

            'Ensure Unique field name down the ds
            'Enforcing has to be a proper type (must be one of basic .NET system types)

            'Enforced fields
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' SwitchGUID carries a Switch.GUIDRelationship with no custom display name. The
            ' matching foreign key is added separately in CreateForeignKeyConstraints.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Switch.GUIDRelationship(Nothing), Nothing, DBField.SqlAggregateType.None, "The switch that this history relates to.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Start_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The date that the sync process started.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.End_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The date that the process ended.", False, Nothing, False, Nothing, Nothing))
            ' Status_Value is stored as a Byte. Its dropdown is driven by the SyncStatus enum, so
            ' stored values are expected to be that enum's numeric values. Sync_Scope below is
            ' handled the same way with SyncScope.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Status_Value.ToString, True, GetType(Byte), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "A status value indicating the state of this sync.", False, New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncHistory.SyncStatus)), False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Status_Message.ToString, True, GetType(String), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "A status message indicating the last process that sync is running.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Sync_Scope.ToString, True, GetType(Byte), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The scope of the sync, either full or partial.", False, New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncHistory.SyncScope)), False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Sync_Local_Changes.ToString, True, GetType(Boolean), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "If true, local cairs changes are included in the sync.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Sync_Switch_Changes.ToString, True, GetType(Boolean), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "If true, changes from the CALTETIX are included in the sync.", False, Nothing, False, Nothing, Nothing))

            ' The collection is already stored in m_DbFields, and the caller stores it again, so
            ' both paths leave the same object cached.
            Return Me.m_DbFields

        End Function

        ''' <summary>
        ''' Gets all of the attributes for this schema item (new/constructed version)
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first read creates the collection, and each later read returns
                ' that same instance.
                If Me.m_DbFields Is Nothing Then
                    Me.m_DbFields = Me.GetFields()
                End If
                Return Me.m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Uses dsNew.Tables(TableName), which gives Nothing when the DataSet has no table by this
        ''' name. The table must therefore be added to dsNew before this runs.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Create indexes
            Dim indexArgs As New BuildIndexArgs With {.Table = dsNew.Tables(TableName)}
            ' A non-unique index is used because several syncs can share a start time. Making it
            ' the clustered one stores rows in Start_Date order, which suits reading history by
            ' time.
            indexArgs.SetFieldsToIndex(Fn(Fields.Start_Date))
            indexArgs.ClusterOption = ClusterType.Clustered
            CreateIndexNonUnique(indexArgs)

            'Create unique constraints
            Dim constraintArgs As New BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            ' The GUID constraint is set to non-clustered because the clustered slot on this table
            ' is already taken by the Start_Date index.
            constraintArgs.SetFieldsToIndex(Fn(Fields.GUID))
            constraintArgs.ClusteringOption = ClusterType.NonClustered
            CreateUNIQUEConstraint(constraintArgs)

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Links SwitchGUID to Switch with Rule.None for both delete and update. A switch that
            ' still has history rows is neither removed with them nor changed through them.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)

        End Sub

        ''' <summary>
        ''' Indexes SwitchGUID so history can be found by switch. Apart from the Start_Date index,
        ''' this is the only index on that foreign-key column.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            'Create indexes
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))

        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.End_Date) returns that DBField. The lookup text is
        ''' the enum name and matches what GetFields registered.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Builds the column name from the enum name alone, without reading DBFields. For example,
        ''' Fn(Fields.SwitchGUID, True) gives TableName &amp; ".SwitchGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim FieldName As String = WhichField.ToString

                'Default unless over ridden by subclass
                If IncludeTableInName Then FieldName = TableName & "." & FieldName

                Return FieldName

            End Get
        End Property

        ''' <summary>
        ''' Allows YOU to describe the table: To help with documentation and possibly displayed to the user somehow.
        ''' </summary> 
        Public ReadOnly Property Description As String
            Get
                Return "Shows CALTETIX sync history."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Creates a foreign key constraint
        ''' </summary>
        Friend Overloads Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
                                                    ByVal p_TableToRelate As String, _
                                                    ByVal p_GUIDFieldToRelate As String, _
                                                    ByVal DeleteRule As Rule,
                                                    ByVal UpdateRule As Rule)

            'Get table
            Dim thisSchemaTable As New SwitchSyncHistory
            ' Makes p_GUIDFieldToRelate in p_TableToRelate refer to this table's GUID column,
            ' passing an empty string for the constraint name argument. A throwaway instance is
            ' created only to read TableName and the GUID column name.
            CreateForeignKey(p_dsNew, _
                             p_TableToRelate, _
                             thisSchemaTable.TableName, _
                             p_GUIDFieldToRelate, _
                             thisSchemaTable.Fn(Fields.GUID, False), _
                             DeleteRule, _
                             "", _
                             UpdateRule)

        End Sub

    End Class

#End Region

#Region "SwitchSyncHistoryChangeAssoc"

    Partial Public Class SwitchSyncHistoryChangeAssoc

        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' The three members become the column names through ToString in GetFields.
        ''' </summary>
        Public Enum Fields

            'Field should follow define exactly unless this enum is explicitly used to map to insert 
            'or Rowset data or if the fields should be intentionally different.
            GUID
            SystemDataChangeGUID
            SwitchSyncHistoryGUID

        End Enum

        ''' <summary>
        ''' Lists two action classes, SwitchSync and SwitchSyncHistory, for this link table.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add("SwitchSync")
            metaProperties.ActionClass.Add("SwitchSyncHistory")
            Return metaProperties

        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Both reference columns are Guids with no default and no relationship object. The links
        ''' to their parent tables are made only as foreign keys in CreateForeignKeyConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Me.m_DbFields = New DBFieldCollection

            'Ensure Unique field name down the ds
            'Enforcing has to be a proper type (must be one of basic .NET system types)

            'Enforced fields
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Required reference to the data change. Together with SwitchSyncHistoryGUID it forms
            ' the unique pair added in CreateTableConstraints.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.SystemDataChangeGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to a data change that the history relates to.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchSyncHistoryGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to the sync history that this data change was processed in.", False, Nothing, False, Nothing, Nothing))

            Return Me.m_DbFields

        End Function

        ''' <summary>
        ''' Gets all of the attributes for this schema item (new/constructed version)
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Same lazy pattern as SwitchSyncHistory: GetFields runs once per instance, on the
                ' first read.
                If Me.m_DbFields Is Nothing Then
                    Me.m_DbFields = Me.GetFields()
                End If
                Return Me.m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Create unique constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                       Fn(Fields.GUID))

            ' A composite unique constraint, so a given data change can be linked to a given sync
            ' history only once. The same change may still appear under different histories.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                    Fn(Fields.SystemDataChangeGUID), _
                                    Fn(Fields.SwitchSyncHistoryGUID))


        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            SystemDataChange.RelateToGUID(dsNew, TableName, Fn(Fields.SystemDataChangeGUID), Rule.Cascade, Rule.Cascade)
            ' Both links use Rule.Cascade for delete and update. Removing a data change or a sync
            ' history row also removes the association rows that point at it.
            SwitchSyncHistory.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSyncHistoryGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        ''' <summary>
        ''' Only SwitchSyncHistoryGUID gets a separate index. The SystemDataChangeGUID side is
        ''' covered only as the first column of the composite unique constraint.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            'Create indexes
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSyncHistoryGUID))
        End Sub

        ''' <summary>
        ''' Looks fields up by the enum name, which is how GetFields registered them.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Like SwitchSyncHistory.Fn, this returns the enum name without building DBFields.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim FieldName As String = WhichField.ToString

                'Default unless over ridden by subclass
                If IncludeTableInName Then FieldName = TableName & "." & FieldName

                Return FieldName

            End Get
        End Property

        ''' <summary>
        ''' Allows YOU to describe the table: To help with documentation and possibly displayed to the user somehow.
        ''' </summary> 
        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

#End Region

#Region "TDMToVoipAssociationMain"

    Partial Public Class TDMToVoipAssociationMain

        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Association_Set is declared unique in CreateTableConstraints and is the display field
        ''' GUIDRelationship exposes, so set names cannot repeat.
        ''' </summary>
        Public Enum Fields

            'Field should follow define exactly unless this enum is explicitly used to map to insert 
            'or Rowset data or if the fields should be intentionally different.
            GUID
            Association_Set
            From_SwitchGuid
            To_SwitchGuid
            LookupMainGuid

        End Enum

        ''' <summary>
        ''' Only the Switch action class is listed for this table.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add("Switch")
            Return metaProperties

        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Here the GUID field uses DbFieldDefault.None, not the NewGuid default the two sync
        ''' tables use.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Me.m_DbFields = New DBFieldCollection

            'Enforced fields
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Association_Set.ToString, True, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Association Set Name", False, Nothing, False, Nothing, Nothing))
            ' From_SwitchGuid and To_SwitchGuid both point at Switch. The custom names "From
            ' Switch" and "To Switch" keep the two relationships apart when shown.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.From_SwitchGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Switch.GUIDRelationship("From Switch"), Nothing, DBField.SqlAggregateType.None, "Identifies the from Switch.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.To_SwitchGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Switch.GUIDRelationship("To Switch"), Nothing, DBField.SqlAggregateType.None, "Identifies the to Switch.", False, Nothing, False, Nothing, Nothing))
            ' LookupMainGuid passes False in the third argument, where every other field here
            ' passes True, and links to TDMToVoipLookupMain under the name "Lookup Table Name".
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.LookupMainGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, TDMToVoipLookupMain.GUIDRelationship("Lookup Table Name"), Nothing, DBField.SqlAggregateType.None, "Lookup table associated to association set.", False, Nothing, False, Nothing, Nothing))

            Return Me.m_DbFields

        End Function

        ''' <summary>
        ''' Gets all of the attributes for this schema item (new/constructed version)
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build on first read. Fn also depends on this, because it reads PermName
                ' through DBFieldItem.
                If Me.m_DbFields Is Nothing Then
                    Me.m_DbFields = Me.GetFields()
                End If
                Return Me.m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Create Unique constraint
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A single-column unique constraint, so no two association sets may share a name.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Association_Set))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Adds two foreign keys from this table to Switch, one per direction, both with
            ' Rule.None. LookupMainGuid then gets its own key to TDMToVoipLookupMain, also with no
            ' rules.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.To_SwitchGuid), Rule.None, Rule.None)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.From_SwitchGuid), Rule.None, Rule.None)
            TDMToVoipLookupMain.RelateToTdmLookupMain(dsNew, TableName, Fn(Fields.LookupMainGuid), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes


        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the sync tables, this Fn reads the column name from the DBField's PermName.
        ''' Calling it triggers the lazy DBFields build, and it needs the enum member to be
        ''' registered there.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                ' DBFieldItem looks the field up by enum name, but the returned text is PermName.
                ' The two are only the same string if the DBField keeps the name it was given.
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName

                'Default unless over ridden by subclass
                If IncludeTableInName Then FieldName = TableName & "." & FieldName

                Return FieldName

            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The result is the qualified column, Operator and Value appended as given. For
            ' example, SQLJoin(Fields.GUID, "=", "x.GUID") gives TableName & ".GUID=x.GUID", where
            ' the column text is the PermName.
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Allows YOU to describe the table: To help with documentation and possibly displayed to the user somehow.
        ''' </summary> 
        Public ReadOnly Property Description As String
            Get
                Return "Table for storing TDM to VoIP conversion associations"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The delete and update rules default to Rule.None when omitted. TDMToVoipAssociationItems
        ''' passes Rule.None explicitly.
        ''' </summary>
        Friend Overloads Shared Sub RelateToTdmToVoipConvMain(ByVal p_dsNew As DataSet, _
                                                           ByVal p_TableToRelate As String, _
                                                           ByVal p_FieldToRelate As String, _
                                                           Optional ByVal DeleteRule As Rule = Rule.None, _
                                                           Optional ByVal UpdateRule As Rule = Rule.None)

            'Get table
            Dim thisSchemaTable As New TDMToVoipAssociationMain
            ' Points p_FieldToRelate in the calling table at this table's GUID column, with an
            ' empty constraint name argument. The new instance only supplies TableName and Fn.
            CreateForeignKey(p_dsNew, _
                             p_TableToRelate, _
                             thisSchemaTable.TableName, _
                             p_FieldToRelate, _
                             thisSchemaTable.Fn(Fields.GUID, False), _
                             DeleteRule, _
                             "", _
                             UpdateRule)

        End Sub

        ''' <summary>
        ''' Builds the relationship other tables attach to a Guid field that points here. GUID is
        ''' the key, and Association_Set is the one field listed for display.
        ''' </summary>
        Public Overloads Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship

            Dim thisTable As New TDMToVoipAssociationMain
            ' This array holds Association_Set's enum name, not its PermName, unlike the names Fn
            ' returns.
            Dim tableFieldArray() As String = {Fields.Association_Set.ToString()}
            Dim thisReturnVal As New DBField.SchemaRelationship(thisTable, Fields.GUID.ToString, tableFieldArray)

            ' In Visual Basic, a Nothing string compares equal to String.Empty. Both the default
            ' Nothing and "" therefore leave CustomTranslatedFieldName unset.
            If Not p_customFieldName = String.Empty Then
                thisReturnVal.CustomTranslatedFieldName = p_customFieldName
            End If

            Return thisReturnVal

        End Function

    End Class

#End Region

#Region "TDMToVoipAssociationItems"

    Partial Public Class TDMToVoipAssociationItems

        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Each row maps one target field and group, within one association set, to a source field.
        ''' It can also carry a translation table, a default value and an overwrite flag.
        ''' </summary>
        Public Enum Fields

            'Field should follow define exactly unless this enum is explicitly used to map to insert 
            'or Rowset data or if the fields should be intentionally different.
            GUID
            TDMToVoipAssociationMainGuid
            To_Switch_Field_Group
            To_Switch_Field
            From_Switch_Field
            Translation_Main_Guid
            Default_Value
            Overwrite_Existing

        End Enum

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add("Switch")
            Return metaProperties

        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Only Translation_Main_Guid gets a relationship object here. TDMToVoipAssociationMainGuid
        ''' is tied to its parent only by the foreign key made in CreateForeignKeyConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Me.m_DbFields = New DBFieldCollection

            'Enforced fields
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.TDMToVoipAssociationMainGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.To_Switch_Field_Group.ToString, True, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.To_Switch_Field.ToString, True, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.From_Switch_Field.ToString, True, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Passes False in the third argument and links to TDMToVoipTranslationMain under the
            ' name "Translation Table Name".
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Translation_Main_Guid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, TDMToVoipTranslationMain.GUIDRelationship("Translation Table Name"), Nothing, DBField.SqlAggregateType.None, "Translation table associated to association item.", False, Nothing, False, Nothing, Nothing))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Default_Value.ToString, True, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' A Boolean with DbFieldDefault.Zero, so its default corresponds to False.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Overwrite_Existing.ToString, True, GetType(Boolean), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "Overwrite existing data when converting TDM to existing voip set.", False, Nothing, False, Nothing, Nothing))

            Return Me.m_DbFields

        End Function

        ''' <summary>
        ''' Gets all of the attributes for this schema item (new/constructed version)
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build on first read. Fn and DBFieldItem both go through here.
                If Me.m_DbFields Is Nothing Then
                    Me.m_DbFields = Me.GetFields()
                End If
                Return Me.m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            'Create Unique Constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                    Fn(Fields.GUID))
            ' A composite unique constraint, so within one association set each To_Switch_Field in
            ' a given To_Switch_Field_Group can be mapped only once. The same field name may
            ' appear in another group or another set.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                    Fn(Fields.To_Switch_Field), _
                                    Fn(Fields.To_Switch_Field_Group), _
                                    Fn(Fields.TDMToVoipAssociationMainGuid))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Links items to their association set, and optionally to a translation table, with no
            ' delete or update rules. Deleting a set that still has items is not cascaded.
            TDMToVoipAssociationMain.RelateToTdmToVoipConvMain(dsNew, TableName, Fn(Fields.TDMToVoipAssociationMainGuid), Rule.None, Rule.None)
            TDMToVoipTranslationMain.RelateToTdmTranslationMain(dsNew, TableName, Fn(Fields.Translation_Main_Guid), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Takes the column name from PermName, as in TDMToVoipAssociationMain. With
        ''' IncludeTableInName set it gives TableName &amp; "." &amp; PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                ' Reading DBFieldItem here builds DBFields on the first call if no earlier read
                ' has done so.
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName

                'Default unless over ridden by subclass
                If IncludeTableInName Then FieldName = TableName & "." & FieldName

                Return FieldName

            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The result is the qualified column, Operator and Value appended as given. For
            ' example, SQLJoin(Fields.To_Switch_Field, "=", "x.F") gives TableName & "." &
            ' PermName & "=x.F".
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Allows YOU to describe the table: To help with documentation and possibly displayed to the user somehow.
        ''' </summary> 
        Public ReadOnly Property Description As String
            Get
                Return "Table for storing TDM to VoIP conversion associations items"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

#End Region

End Namespace
