' Defines a hidden working table that a data sync project uses for comparison. It holds six common
' sync columns followed by two copies of every FeatureKeyMapFeatIndex column. GetFields creates a
' FeatureKeyMapFeatIndex, reads its DBFields and, for each field, adds one column under its name
' and one under that name plus _CAIRS. Fn, DBFieldItem and SQLJoin take SwitchSyncCommonFields, so
' only the common columns can be named through them. The copied columns have to be reached by
' their string names.
Namespace Schema
    Partial Public Class FeatureKeyMapDataSync
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Only the SetManagement action class is set. Unlike the source tables, no field is
        ''' flagged as needed by sync.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("SetManagement")
        End Function


#Region "DB Schema Definition"

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Per-instance cache, filled on the first DBFields read.
        ''' </summary>
        Dim m_DbFields As Utilities.DBFieldCollection

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.UniqueID,,,,,,,,,))
            ' SyncProjectGUID ties each row to its sync project and is the column CreateIndexes
            ' indexes.
            m_DbFields.Add(New Utilities.DBField(TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Required,,,,,,,,,))
            ' Processing_State and Record_State take their dropdown values from the
            ' SwitchSyncProject enums, so their stored bytes map to those enum members.
            m_DbFields.Add(New Utilities.DBField(TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(System.Byte), 0, Utilities.DbFieldDefault.DefaultValue,,,,, False, New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState)),,,))
            m_DbFields.Add(New Utilities.DBField(TableName, SwitchSyncCommonFields.Record_State.ToString(), True, GetType(Byte), 0, Utilities.DbFieldDefault.Required, , , , , False, New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))

            'Probably not neccessary.
            m_DbFields.Add(New Utilities.DBField(TableName, SwitchSyncCommonFields.Status.ToString(), False, GetType(String), 0, Utilities.DbFieldDefault.Required, , , , , False))
            m_DbFields.Add(New Utilities.DBField(TableName, SwitchSyncCommonFields.ConfiguredSetGUID.ToString(), False, GetType(Guid)))

            ' FeatureKeyMapFeatIndex defines 22 fields, so this loop adds 44 columns after the 6
            ' common ones, 50 in all. A field added to that class shows up here twice with no
            ' change to this file.
            Dim dbModel As New FeatureKeyMapFeatIndex
            For Each fld In dbModel.DBFields
                Dim colName = fld.NameInView
                ' A source column named GUID would clash with this table's own GUID column. It
                ' therefore becomes the source table name followed by GUID, and its pair gets
                ' _CAIRS after that name.
                If colName = "GUID" Then
                    colName = dbModel.TableName & "GUID"
                End If
                ' Type, length, relationship, description and dropdowns are copied from the source
                ' field. The default is always Required and the third argument always False,
                ' whatever the source field had.
                m_DbFields.Add(New Utilities.DBField(TableName, colName, False, fld.DataType, fld.MaxLength, Utilities.DbFieldDefault.Required, fld.Relationship, , , fld.FieldDescription, False, fld.DropdownManager, fld.CustomDropDown, fld.SchemaRelateFilter))
                'Extra Number 2 Field
                m_DbFields.Add(New Utilities.DBField(TableName, colName & "_CAIRS", False, fld.DataType, fld.MaxLength, Utilities.DbFieldDefault.Required, fld.Relationship, , , fld.FieldDescription, False, fld.DropdownManager, fld.CustomDropDown, fld.SchemaRelateFilter))
            Next

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Returns a Collection of our DB fields
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The source class's DBFields is read only during this first build.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only unique key, so the copied values themselves may repeat across rows.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {SwitchSyncCommonFields.GUID.ToString})
        End Sub

        ''' <summary>
        ''' Creates no foreign keys, so no dataset relation ties these rows to source rows or to a
        ''' sync project.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on SyncProjectGUID, so the rows of one project can be located
            ' together.
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(SwitchSyncCommonFields.SyncProjectGUID)})
        End Sub

        ''' <summary>
        ''' Our local PERM instance (1 for each server). For use against DBField items in the DBFields collection.
        ''' </summary>
        ''' <remarks>
        ''' As with all our tables, we make a single instance of the table PERM
        ''' object for each server that we access. This instance is to be used 
        ''' to define the fields that we want to access. 
        ''' </remarks>
        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(SwitchSyncCommonFields.SyncProjectGUID, True) gives TableName &amp; "."
        ''' &amp; that field's PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fname As String = Me(WhichField).PermName
                If IncludeTableInName Then fname = Me.TableName & "." & fname
                Return fname
            End Get
        End Property

        ''' <summary>
        ''' Join our table to another on the given field name
        ''' </summary>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields,
                                ByVal [Operator] As String,
                                ByVal Value As String) As String
            Return _
                Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Table description
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Description As String
            Get
                Description = "Data for FKM Data Sync Project comparison"
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Returns False, while the three other schema tables here return True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
