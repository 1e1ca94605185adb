' Defines the schema of the standard button table, whose rows are buttons on a set device and may
' link to a directory listing. The field list is built once by GetFields and cached in m_DbFields
' through DBFields. Constraints, foreign keys and indexes are added by three separate methods, and
' each finds its table in the given DataSet by TableName. Fn turns Fields members into column
' names. The shared RelateToGUID and GUIDRelationship let other tables point at this table's GUID.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class StandardButton
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Button_Number is the display value and a field sync needs. Sync also requires two
        ''' parents, the set device and the directory listing, and each is matched through this
        ''' table's own foreign key column for that parent.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Result As New Unique.Meta.DBSchema.MetaSchemaProperties()
            Result.ActionClass.Add("StandardSetDevice")
            Result.ActionClass.Add(TblName)
            Result.PrimaryDisplayFieldList.Add(Fn(Fields.Button_Number))
            Result.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Button_Number))
            Result.SwitchSyncProps.ChildIncluded = True
            Result.SwitchSyncProps.Included = True
            Result.SwitchSyncProps.AddRequiredParent("StandardSetDevice", Fn(Fields.StandardSetDeviceGUID), "")
            Result.SwitchSyncProps.AddRequiredParent("StandardDirectory", Fn(Fields.StandardDirectoryGUID), "")
            Return Result
        End Function


        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Each column name is the name of a Fields member, so renaming a member renames the
        ''' column. This method assigns m_DbFields itself, so a second call replaces the cached
        ''' collection instead of adding to it.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))

            'Holds information about each of the buttons on the device
            m_DbFields.Add(New DBField(TableName, Fields.Is_Primary.ToString, True, GetType(Boolean), 0, DbFieldDefault.Use_flddefault,,,,
                                       "Determines whether or not this is the primary button for this phone.  The primary button should have a related directory listing."))

            m_DbFields.Add(New DBField(TableName, Fields.Button_Number.ToString, False, GetType(Short), 0, DbFieldDefault.Use_flddefault, Nothing,,,
                                       "The button number, if any."))

            Const ButtonTypeTitle As String = "The type of button.  This field is required."
            Dim clsButtonType As New DBField(TableName, Fields.Button_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.Use_flddefault,,,, ButtonTypeTitle)
            ' Button_Type is stored as a Byte, and the choices offered for it come from the
            ' dropdown manager that SetTypeButton supplies.
            clsButtonType.DropdownManager = SetTypeButton.DropdownManagerForButtonType
            m_DbFields.Add(clsButtonType)

            m_DbFields.Add(New DBField(TableName, Fields.Button_Channel.ToString, False, GetType(Integer), 0, DbFieldDefault.Use_flddefault, Nothing, Nothing,,
                                       "The button channel, if any.  This may be used for ISDN sets."))

            m_DbFields.Add(New DBField(TableName, Fields.Expansion_Group_Number.ToString, False, GetType(Integer), 0, DbFieldDefault.Use_flddefault, Nothing, Nothing,,
                           "Expansion Group Number, if this button is included in an expansion module (addon)."))

            m_DbFields.Add(New DBField(TableName, Fields.StandardSetDeviceGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault, StandardSetDevice.GUIDRelationship, Nothing,,
                                       "The related set device."))

            'Put the directory listing at the end so that the other fields are more prominent
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.StandardDirectoryGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Use_flddefault,
                                 StandardDirectory.GUIDRelationship,,, "The related directory listing, if any."))

            ' The version stamp column comes from a shared definition and has no Fields member, so
            ' DBFieldItem cannot look it up.
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first access builds the list, and every later access returns that same
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the key that other tables reference through RelateToGUID and
            ' GUIDRelationship.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules means that deleting or re-keying a set device row also deletes
            ' or updates its buttons. Rule.None on the directory link leaves buttons untouched
            ' when a listing changes.
            StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetDeviceGUID), Rule.Cascade, Rule.Cascade)
            StandardDirectory.RelateToGUID(dsNew, TableName, Fn(Fields.StandardDirectoryGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardDirectoryGUID))
            ' The composite index serves lookups of a device's buttons by number: all rows with
            ' one StandardSetDeviceGUID, narrowed by Button_Number.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardSetDeviceGUID), Fn(Fields.Button_Number))
        End Sub

        ''' <summary>
        ''' Calling button(Fields.Button_Type) returns the DBField named "Button_Type".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.Button_Number) gives "Button_Number", and with IncludeTableInName set to True
        ''' it gives TableName &amp; ".Button_Number".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Result As String

                Result = WhichField.ToString
                If IncludeTableInName Then Result = TableName & "." & Result
                Return Result
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Set Button that is independent of any switch-specific implementation."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Other tables' schema code calls this to add a foreign key from
        ''' p_TableToRelate.p_GUIDFieldToRelate to this table's GUID. A throwaway instance supplies
        ''' TableName and the GUID column name, because both are instance members.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
                                              ByVal p_GUIDFieldToRelate As String,
                                              ByVal DeleteRule As Rule,
                                              ByVal UpdateRule As Rule)
            Dim clsNewOnly As New StandardButton

            CreateForeignKey(p_dsNew, p_TableToRelate, clsNewOnly.TableName, p_GUIDFieldToRelate, clsNewOnly.Fn(Fields.GUID),
                             DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Other fields use this relationship to reference a button: GUID is the stored key and
        ''' Button_Number is the value shown.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim clsNewOnly As New StandardButton
            Return New DBField.SchemaRelationship(clsNewOnly, Fields.GUID.ToString, Fields.Button_Number.ToString)
        End Function
        Public Enum Fields
            Button_Number
            StandardSetDeviceGUID
            StandardDirectoryGUID
            GUID
            Is_Primary
            Button_Type
            Button_Channel
            Expansion_Group_Number
        End Enum
    End Class
End Namespace
