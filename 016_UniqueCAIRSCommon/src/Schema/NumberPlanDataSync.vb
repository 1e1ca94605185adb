' Defines a sync table that holds five fixed sync bookkeeping columns and, for every
' NumberPlanMain column, a pair of columns: one under the plain name and one with a "_CAIRS"
' suffix. DBFields builds this list once through GetFields and caches it in m_DbFields.
' DBFieldItem, Fn and SQLJoin then look up the cached fields by SwitchSyncCommonFields name. The
' schema hooks add a unique constraint on GUID and a non-unique index on SyncProjectGUID.
' GetChanges reports the deleted ConvertRecordNumber pair, which follows the same plain and
' "_CAIRS" naming.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class NumberPlanDataSync
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Lists both halves of the removed plain and "_CAIRS" pair, so each mirrored column is
        ''' reported as deleted with the same date.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)
            changes.Add(Utility.ChangeSchemaItem.DeletedField("ConvertRecordNumber",
                                            New Date(2022, 6, 30)))

            changes.Add(Utility.ChangeSchemaItem.DeletedField("ConvertRecordNumber_CAIRS",
                                            New Date(2022, 6, 30)))
            Return changes
        End Function


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return Me.TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            Me.m_DbFields = New DBFieldCollection

            ' The sync row's own key is required and gets a new Guid by default.
            Me.m_DbFields.Add(New DBField(Me.TableName, Schema.SwitchSyncCommonFields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            'NOTE: This field is not extended from the 'other' tblSwitchSync tables.
            'When Sync is instantiated in cairs tables, a new FK relationship will be created with SyncProjectMain
            Me.m_DbFields.Add(New DBField(Me.TableName, Schema.SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(System.Guid)))

            ' Processing_State and Record_State are stored as Byte, and each takes its dropdown
            ' values from an enum type. They pass different DbFieldDefault values, NoDefault and
            ' None.
            Me.m_DbFields.Add(New DBField(Me.TableName, Schema.SwitchSyncCommonFields.Processing_State.ToString, True, GetType(System.Byte),
                                    , DbFieldDefault.NoDefault,
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))

            Me.m_DbFields.Add(New DBField(Me.TableName, Schema.SwitchSyncCommonFields.Record_State.ToString, True, GetType(System.Byte),
                                          , DbFieldDefault.None,
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
            Me.m_DbFields.Add(New DBField(Me.TableName, Schema.SwitchSyncCommonFields.Status.ToString, False, GetType(System.String)))

            ' A fresh NumberPlanMain is used only as a template, so its 17 fields yield 34 columns
            ' here, plus the 5 fixed ones, for 39 in all.
            Dim changeBasis = New NumberPlanMain
            For Each field In changeBasis.DBFields
                Dim nameInView = field.NameInView
                ' NumberPlanMain's GUID would clash with this table's own GUID column, so it is
                ' prefixed with the source table name. For example, a source table named X gives
                ' "XGUID".
                If nameInView = Schema.NumberPlanMain.Fields.GUID.ToString Then
                    nameInView = changeBasis.TableName & SwitchSyncCommonFields.GUID.ToString
                End If
                ' Every mirrored column is optional even when the source field is required. Type,
                ' length, relationship, description and dropdowns are copied across, and the
                ' default argument is left out. For example, Area_Code becomes Area_Code and
                ' Area_Code_CAIRS.
                Me.m_DbFields.Add(New DBField(Me.TableName, nameInView, False, field.DataType, field.MaxLength, , field.Relationship, p_fieldDescription:=field.FieldDescription, p_dropdownClass:=field.DropdownManager, p_customDropDown:=field.CustomDropDown, p_schemaRelationshipFilter:=field.SchemaRelateFilter))
                Me.m_DbFields.Add(New DBField(Me.TableName, nameInView & "_CAIRS", False, field.DataType, field.MaxLength, , field.Relationship, p_fieldDescription:=field.FieldDescription, p_dropdownClass:=field.DropdownManager, p_customDropDown:=field.CustomDropDown, p_schemaRelationshipFilter:=field.SchemaRelateFilter))
            Next

            Return Me.m_DbFields

        End Function

        ''' <summary>
        ''' Only covers the SwitchSyncCommonFields names. The mirrored NumberPlanMain columns can be
        ''' reached only by string through DBFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Schema.SwitchSyncCommonFields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the list lazily on first access. Later calls reuse the same collection
                ' instead of rebuilding it.
                If Me.m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
                Return Me.m_DbFields
            End Get
        End Property

        ReadOnly Property Fn(ByVal WhichField As Schema.SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    str = Me.TableName & "." & str
                End If
                Return str
            End Get
        End Property

        ''' <summary>
        ''' Joins the three strings with no spacing or quoting. For example, Status with "=" and
        ''' "'x'" gives the table name, ".", the Status PermName, and then "='x'".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Schema.SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property


        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Uses the enum name directly rather than Fn, so it depends on the GUID field being
            ' added under that same name.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Schema.SwitchSyncCommonFields.GUID.ToString)
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'Switch Sync main table is related to SwitchSyncProject in SwitchSyncProject.CreateBaseTables
        End Sub

        ''' <summary>
        ''' Makes lookups of the sync rows belonging to one sync project faster.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'create new indexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Schema.SwitchSyncCommonFields.SyncProjectGUID, False))
        End Sub
    End Class

End Namespace
