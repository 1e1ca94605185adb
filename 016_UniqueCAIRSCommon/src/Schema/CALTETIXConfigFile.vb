' Describes the database table for config files that are to be generated: its column list, its
' unique constraints, and helpers that other schema classes use to point foreign keys at this
' table's GUID. Callers get the columns through DBFields, which builds the collection once per
' instance on first read and keeps it in m_DbFields. Fn turns a Fields member into its column
' name. The enum names must therefore match the names passed to each DBField, because the
' constraint and relationship helpers depend on that match. RelateToGUID and GUIDRelationship are
' shared, so each makes a temporary instance to reach the instance-level TableName and Fn.
Imports Unique.DTO.Table
Namespace Schema


    Partial Public Class CALTETIXConfigFile
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns all meta properties associated with this table.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

            ' Only TblName is registered as an action class; no custom relationships or switch
            ' sync settings are set for this table.
            Dim mMetaProperties As New Meta.DBSchema.MetaSchemaProperties
            mMetaProperties.ActionClass.Add(TblName)

            Return mMetaProperties

        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds a new collection and stores it in m_DbFields before returning it, so a direct
        ''' call swaps in a new collection instead of reusing the cached one. Each column name comes
        ''' from a Fields member through ToString, which is what lets DBFieldItem and Fn find it
        ''' later.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
                ' GUID gets a generated value through DbFieldDefault.CreateGuid, and
                ' CreateTableConstraints makes it unique.
                .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.CreateGuid))
                ' The column is tied to the GUID of CALTETIXSetTypeOrUserAgent through that class's
                ' relationship. It is passed False, and a blank value makes the file apply to
                ' every user agent or set type.
                .Add(New Utilities.DBField(TableName, Fields.CALTETIXUserAgentOrSetTypeGUID.ToString, False, GetType(System.Guid), 0, Utilities.DbFieldDefault.Nothing, CALTETIXSetTypeOrUserAgent.GUIDRelationship(), , Utilities.DBField.SqlAggregateType.Sum, "The user agent or set type that this file is needed for, if any.  If blank, then all user agent or set types need this file."))
                ' The common name is the only string column here given a length of 255.
                ' CreateTableConstraints makes it unique, and GUIDRelationship pairs it with GUID.
                .Add(New Utilities.DBField(TableName, Fields.CALTETIX_Config_File_Common_Name.ToString, True, GetType(String), 255, Utilities.DbFieldDefault.Nothing, , , Utilities.DBField.SqlAggregateType.Sum, "A name that briefly describes this configuration file.  Note that this is not the actual file name, but a way for a cairs admin to identify this file."))
                .Add(New Utilities.DBField(TableName, Fields.Server_Sub_Folder_Path.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.Nothing, , , Utilities.DBField.SqlAggregateType.Sum, "The sub-folder where this file will be generated.  If no value is specified, this file will be generated in the root folder defined in the specified switch connection."))
                ' Record_Type is stored as a Byte, and its dropdown manager is built from the
                ' RecordType enum of the DTO class with the same name.
                .Add(New Utilities.DBField(TableName, Fields.Record_Type.ToString, True, GetType(System.Byte), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "The type of record that this config file is for.  This is likely to be the name of the table that is the root table for the records created for this file.", False, New Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CALTETIXConfigFile.RecordType))))
                .Add(New Utilities.DBField(TableName, Fields.CALTETIX_Config_File_Description.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "A decription providing further details about this file."))
                .Add(New Utilities.DBField(TableName, Fields.CALTETIX_Config_File_XML_Encoding.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "The text that appears at the top of the file, if any.  This text is not configurable.  Must be valid xml, assuming that this is an xml file."))
                .Add(New Utilities.DBField(TableName, Fields.Root_Tag.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.Nothing,,, Utilities.DBField.SqlAggregateType.Sum, "The root xml tag for the file, excluding the enclosing <> characters.  The tag will be started after the file header and ended before the footer."))
                .Add(New Utilities.DBField(TableName, Fields.Disabled.ToString, True, GetType(Boolean), 0, Utilities.DbFieldDefault.Zero, , , Utilities.DBField.SqlAggregateType.Sum, "If disabled is true, this file will not generate."))
            End With
            Return m_DbFields
        End Function

        Dim m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The first read calls GetFields; every later read on the same instance returns
                ' that same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Assumes dsNew already holds a table named by TableName. Two rows with the same GUID,
            ' or with the same common name, would break these constraints.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CALTETIX_Config_File_Common_Name))
        End Sub

        ''' <summary>
        ''' The user agent or set type link is carried only by the relationship object given to that
        ''' column in GetFields; no constraint is created for it here.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' This table has no foreign keys.
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'No indexes here
        End Sub

        ''' <summary>
        ''' Member names double as column names. Their order differs from the order in which
        ''' GetFields adds the columns, but lookups go by name, so the order does not matter.
        ''' </summary>
        Public Enum Fields
            GUID
            CALTETIXUserAgentOrSetTypeGUID
            CALTETIX_Config_File_Common_Name
            Record_Type
            CALTETIX_Config_File_Description
            CALTETIX_Config_File_XML_Encoding
            Root_Tag
            Server_Sub_Folder_Path
            Disabled
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Looks the field up by the member's name, so Fields.Root_Tag reads
                ' DBFields("Root_Tag").
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fully rooted field name, including table if necessary.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Disabled) gives "Disabled", and Fn(Fields.Disabled, True)
                ' gives TableName followed by ".Disabled".
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies a config file that needs to be generated or updated based on changes to the CALTETIX 3C data."
            End Get
        End Property


        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Everything that relates to an CALTETIXConfigFile relates through the GUID.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

            ' A temporary instance is needed because TableName and Fn are instance members. The
            ' foreign key runs from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID,
            ' using the delete and update rules the caller passes.
            Dim tmp As New CALTETIXConfigFile
            Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tmp.TableName, p_GUIDFieldToRelate, tmp.Fn(CALTETIXConfigFile.Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub

        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim tmp As New CALTETIXConfigFile
            ' Pairs the GUID key column with the common-name column, for use by columns in other
            ' tables that refer to config files.
            Return New Utilities.DBField.SchemaRelationship(tmp, CALTETIXConfigFile.Fields.GUID.ToString, CALTETIXConfigFile.Fields.CALTETIX_Config_File_Common_Name.ToString)
        End Function

    End Class

End Namespace
