' Defines three table schemas: connection group runs, the located points in a run's sequence, and
' connection types. Each is a partial class implementing the same schema and data-definition
' interfaces. Each class builds its column list on the first read of DBFields. Its field-name
' helper, default indexer, constraints and indexes all resolve columns through its nested Fields
' enum. The Create routines find their table in the passed DataSet by TableName, so that table
' must already exist under that name before they are called.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class ConnectionGroupRun
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
#Region "Standard Schema Code"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, so a caller can edit the returned
        ''' ActionClass list without affecting later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties
            mp.ActionClass.Add("ConnectionGroup") ' This will prevent the action type from being autocreated.
            mp.ActionClass.Add("ConnectionGroupSequence") ' this will prevent the action type from being autocreated.
            mp.ActionClass.Add(TblName) ' This will cause the appropriate action handler to take this spec.
            Return mp
        End Function

        ''' <summary>
        ''' Every constraint, index and table-qualified field name in this class is built from
        ''' TblName through this property. If the DataSet holds the table under a different name,
        ''' the dsNew.Tables lookups below return Nothing.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        'This code can go in the normal module where you want to use this object, or if it is something that is globally used then put it in the 
        'gblconstants.  Usage is: ConnectionGroupRun.Fields.MyField
        Public Enum Fields
            ''' <summary>
            ''' In this class the member names are also the column names: GetFields, the indexer and
            ''' Fn all use ToString of these members, so renaming a member renames its column.
            ''' </summary>
            GUID
            ConnectionGroupGUID
            Connection_Group_Run_Number
            Connection_Group_Run_Identifier
            Start_Path_Number
            End_Path_Number
        End Enum

        ''' <summary>
        ''' Replaces m_DbFields with a new collection on every call and returns it. DBFields calls
        ''' it only while m_DbFields is Nothing, so the list is normally built once per instance.
        ''' The third DBField argument is True for all six columns here, whereas the nullable
        ''' location columns of the sequence table pass False.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionGroupGUID.ToString, True, GetType(Guid), , DbFieldDefault.SystemAssigned, , , , _
                                       "References the connection group within the current sequence."))
            ' This number is indexed non-uniquely together with ConnectionGroupGUID in
            ' CreateIndexes, which orders a group's runs. Uniqueness is enforced on the identifier
            ' instead, in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.Connection_Group_Run_Number.ToString, True, GetType(Integer), , DbFieldDefault.SystemAssigned, , , , _
                                       "Identifies the run by number.  Run numbers exist mainly for sorting purposes and can be duplicated, but the identifier is unique."))
            ' Capped at 255 characters. Because it is paired with ConnectionGroupGUID in a unique
            ' constraint, two runs of one group cannot share an identifier, while runs of
            ' different groups can both be called "A".
            m_DbFields.Add(New DBField(TableName, Fields.Connection_Group_Run_Identifier.ToString, True, GetType(String), 255, DbFieldDefault.SystemAssigned, , , , _
                                       "Since connection group can have multiple appeances, each multiple is defined as a separate run.  This value can be a number or name to identify the run."))
            m_DbFields.Add(New DBField(TableName, Fields.Start_Path_Number.ToString, True, GetType(Integer), , DbFieldDefault.SystemAssigned, , , , _
                                       "The first path in the sequence for this run."))
            m_DbFields.Add(New DBField(TableName, Fields.End_Path_Number.ToString, True, GetType(Integer), , DbFieldDefault.SystemAssigned, , , , _
                                       "The last path in the sequence for this run."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read builds the collection through GetFields and caches it in m_DbFields.
        ''' Later reads return that same cached collection, so edits made to it remain visible for
        ''' the rest of the instance's life.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' This composite constraint makes the run identifier unique within a connection group
            ' rather than across the whole table.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.ConnectionGroupGUID), Fn(Fields.Connection_Group_Run_Identifier)})
        End Sub


        ''' <summary>
        ''' Links ConnectionGroupGUID to the connection group table through ConnectionGroup's own
        ''' helper and passes Rule.Cascade for both rule arguments. Under System.Data that rule
        ''' carries a delete or key change on the parent row through to the related run rows instead
        ''' of leaving them in place.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ConnectionGroup.RelateToConnectionGUID(dsNew, TableName, Fn(Fields.ConnectionGroupGUID), Rule.Cascade, Rule.Cascade)
        End Sub


        ''' <summary>
        ''' Because run numbers may repeat, this index on group plus run number cannot be unique. It
        ''' serves reading a group's runs in run-number order.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ConnectionGroupGUID), Fn(Fields.Connection_Group_Run_Number)})
        End Sub


        ''' <summary>
        ''' Default indexer, so instance(Fields.X) returns the DBField. It looks the field up by the
        ''' enum member's name, the same name GetFields registered it under, and reading it triggers
        ''' the lazy build of DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ' Returns the field name for use in SQL.  For example; Fn(ConnectionGroupRun.Fields.);
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Built from the enum name alone, without touching DBFields. With
                ' IncludeTableInName the table name and a dot are prefixed: Fields.GUID gives
                ' "GUID", or the table name followed by ".GUID".
                Dim tName As String = WhichField.ToString
                If IncludeTableInName Then tName = TableName & "." & tName
                Return tName
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Tracks a range of connection paths for a group.  Used to track the physical path of a connection group, when combined with Longitude, Latitude, and Elevation from related terminals referenced by the ConnectionGroupTerminalSequence table."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

        ' You can add your own custom sql code or function to this partial class

    End Class


    Partial Public Class ConnectionGroupSequence
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
#Region "Standard Schema Code"

        ''' <summary>
        ''' Same pattern as the run table, but only two action classes are registered:
        ''' ConnectionGroup and this table's own name.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties
            mp.ActionClass.Add("ConnectionGroup") ' This will prevent the action type from being autocreated.
            mp.ActionClass.Add(TblName) ' This will cause the appropriate action handler to take this spec.
            Return mp
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        'This code can go in the normal module where you want to use this object, or if it is something that is globally used then put it in the 
        'gblconstants.  Usage is: ConnectionGroupSequence.Fields.MyField
        Public Enum Fields
            GUID
            ConnectionGroupTerminalRunGUID
            Sequence_in_Run
            SiteGUID
            BuildingGUID
            TerminalGUID
            Latitude
            Longitude
            Elevation
        End Enum

        ''' <summary>
        ''' Nine columns. The first three pass True as the third argument; the six location columns
        ''' pass False and are nullable, as their help texts say. The site, building and terminal
        ''' columns also carry a SchemaRelationship built by the referenced class.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionGroupTerminalRunGUID.ToString, True, GetType(Guid), , DbFieldDefault.SystemAssigned, , , , _
                                       "The related run that contains this sequence."))
            ' Equal Sequence_in_Run values are allowed, which is why no unique constraint covers
            ' run plus sequence and the index on that pair is non-unique. For example, two rows
            ' both at sequence 3 describe a span between their two locations.
            m_DbFields.Add(New DBField(TableName, Fields.Sequence_in_Run.ToString, True, GetType(Integer), , DbFieldDefault.SystemAssigned, , , , _
                                       "Defines the sequence (position) of the related terminal in the current run.  " & vbCrLf & _
                                       "                                       Terminals with the same sequence number are treated as a range, and would indicate that the location is somewhere between the two locations defined for these matching sequence records."))
            ' The site relationship has no filter, so it is the top of the site, building,
            ' terminal chain.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.SystemAssigned, Site.GUIDRelationship(Nothing, False), , , _
                                       "Site where this part of the sequence is located.  If the location is not known or not applicable, this value is empty (null)."))
            ' The building relationship is filtered with AllFieldsPresent on SiteGUID, and the
            ' terminal one below is filtered on BuildingGUID, so each lookup depends on the level
            ' above it. The filters refer to those columns by enum name, so renaming SiteGUID or
            ' BuildingGUID changes what they point at.
            m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(Guid), , DbFieldDefault.SystemAssigned, Building.GUIDRelationship(True, Nothing), , , _
                                       "Building where this part of the sequence is located.  If the building is not known, or this location is not contained in a building, this value is empty (null).", , , ,
                                       New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fields.SiteGUID.ToString})))
            m_DbFields.Add(New DBField(TableName, Fields.TerminalGUID.ToString, False, GetType(Guid), , DbFieldDefault.SystemAssigned, Terminal.GUIDRelationship(), , , _
                                       "Terminal where this part of the sequence is located.  If the terminal is not known, or this location is not contained in a terminal, this value is empty (null).", , , ,
                                       New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fields.BuildingGUID.ToString})))
            ' Latitude, Longitude and Elevation are nullable doubles. Their help texts allow the
            ' values to come from the related terminal or building instead.
            m_DbFields.Add(New DBField(TableName, Fields.Latitude.ToString, False, GetType(Double), , DbFieldDefault.SystemAssigned, , , , _
                                       "The latitude.  This information can also come from the terminal or its related building, if provided."))
            m_DbFields.Add(New DBField(TableName, Fields.Longitude.ToString, False, GetType(Double), , DbFieldDefault.SystemAssigned, , , , _
                                       "The longitude.  This information can also come from the terminal or its related building, if provided."))
            m_DbFields.Add(New DBField(TableName, Fields.Elevation.ToString, False, GetType(Double), , DbFieldDefault.SystemAssigned, , , , _
                                       "The elevation.  This information can also come from the terminal or its related building, if provided."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is unique for sequence rows; run plus position stays non-unique because ties
        ''' in Sequence_in_Run are allowed.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub


        ''' <summary>
        ''' Creates no DataSet foreign keys. The site, building and terminal links exist only as
        ''' SchemaRelationship entries on their DBField definitions.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub


        ''' <summary>
        ''' Index on run GUID plus Sequence_in_Run, matching reads of one run's points in sequence
        ''' order.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ConnectionGroupTerminalRunGUID), Fn(Fields.Sequence_in_Run)})
        End Sub


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ' Returns the field name for use in SQL.  For example; Fn(ConnectionGroupSequence.Fields.);
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim tName As String = WhichField.ToString
                If IncludeTableInName Then tName = TableName & "." & tName
                Return tName
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

        ' You can add your own custom sql code or function to this partial class

    End Class


    Partial Public Class ConnectionType
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
#Region "Standard Schema Code"

        ''' <summary>
        ''' Only the ConnectionGroup action class is registered here; unlike the two tables above,
        ''' the table's own name is not added.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties
            mp.ActionClass.Add("ConnectionGroup") ' This will prevent the action type from being autocreated.
            Return mp
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        'This code can go in the normal module where you want to use this object, or if it is something that is globally used then put it in the 
        'gblconstants.  Usage is: ConnectionType.Fields.MyField
        Public Enum Fields
            GUID
            Connection_Type
            Multiple_Channel
            NetworkDevicePortTypeGUID
            MultipleInConnGroup
            IncludeCGInName
        End Enum

        ''' <summary>
        ''' Six columns. Connection_Type is required and capped at 50 characters. Multiple_Channel
        ''' is required and uses DefaultOff; MultipleInConnGroup and IncludeCGInName are nullable
        ''' booleans that also use DefaultOff. NetworkDevicePortTypeGUID is nullable and references
        ''' the port type table.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Connection_Type.ToString, True, GetType(String), 50, DbFieldDefault.SystemAssigned, , , , _
                                       "Provides a Connection Type."))
            m_DbFields.Add(New DBField(TableName, Fields.Multiple_Channel.ToString, True, GetType(Boolean), , DbFieldDefault.DefaultOff, , , , _
                                       "Indicates whether or not the paths for this connection type have multiple channels."))
            m_DbFields.Add(New DBField(TableName, Fields.NetworkDevicePortTypeGUID.ToString, False, GetType(Guid), , DbFieldDefault.SystemAssigned, NetworkDevicePortType.GUIDRelationship(""), , , _
                                       "Indicates what type of network device port that a connection of this type can connect to."))
            m_DbFields.Add(New DBField(TableName, Fields.MultipleInConnGroup.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultOff, , , , "Whether a connection group of this type holds multiple connections (018 Connectivity reads it)."))
            m_DbFields.Add(New DBField(TableName, Fields.IncludeCGInName.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultOff, , , , "Whether a path of this type shows its connection group in its name (the client's connectivity control reads it; nullable, session-8 ruling)."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Same lazy cache as above. Because Fn in this class reads through DBFieldItem, the first
        ''' Fn call already builds this collection.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Links the optional port type column with Rule.None for both rules. Under System.Data
        ''' this takes no action on this table's rows when the referenced port type row is deleted
        ''' or re-keyed.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            NetworkDevicePortType.RelateToGUID(dsNew, TableName, Fn(Fields.NetworkDevicePortTypeGUID), Rule.None, Rule.None, "")
        End Sub


        ''' <summary>
        ''' Non-unique index on the port type column, for finding connection types by port type;
        ''' many types may share one port type.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.NetworkDevicePortTypeGUID)})
        End Sub


        ''' <summary>
        ''' Connection_Type is unique, which keeps the value shown next to the GUID in
        ''' GUIDRelationship unambiguous; GUID is unique as well.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Connection_Type)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Looks the field up by the enum member's name; this is also the path Fn takes in this
        ''' class.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ' Returns the field name for use in SQL.  For example; Fn(ConnectionType.Fields.);
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Unlike the other two classes, this name comes from the DBField's PermName rather
                ' than from the enum text. Fn therefore builds DBFields on first use and returns
                ' whatever PermName that field reports.
                Dim tName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then tName = TableName & "." & tName
                Return tName
            End Get
        End Property

        ''' <summary>
        ''' Builds a numbered column name from an ExtraFields member. Element 0 gives the bare
        ''' member name and any other element appends the number, so element 2 gives the name
        ''' followed by "2". Byte limits elements to 0 through 255.
        ''' </summary>
        Public ReadOnly Property FnExtra(whichExtraField As ExtraFields, elementNumber As Byte) As String
            Get
                If elementNumber = 0 Then
                    Return whichExtraField.ToString
                Else
                    Return whichExtraField.ToString & elementNumber
                End If
            End Get
        End Property


        Public ReadOnly Property Description As String
            Get
                Return "Provides a Connection Type."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

        ' You can add your own custom sql code or function to this partial class

#Region "Sample SQL Joins"

        ' This provides a convenient way to join to your table in an sql statement.
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Concatenates with no added spaces, so spacing must come with Operator. For example,
            ' SQLJoin(Fields.GUID, " = ", "@id") gives the table-qualified GUID name followed by "
            ' = @id". Value is inserted exactly as passed.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Lets another table's schema code add a foreign key from its column to
        ''' ConnectionType.GUID. A throwaway instance supplies the table name and the GUID field
        ''' name, and both rule arguments are Rule.None.
        ''' </summary>
        Friend Shared Sub RelateToConnectionTypeGUID(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String)
            Dim dt As New ConnectionType
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, dt.TableName, p_FieldToRelate, dt.Fn(ConnectionType.Fields.GUID), Rule.None, "", Rule.None)
        End Sub

        ''' <summary>
        ''' Builds the relationship that other tables attach to their ConnectionType reference
        ''' columns. It is keyed on GUID and lists Connection_Type as its associated field.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional customCaption As String = Nothing) As DBField.SchemaRelationship
            Dim dt As New ConnectionType
            Dim rslt As New DBField.SchemaRelationship(dt, ConnectionType.Fields.GUID.ToString, {ConnectionType.Fields.Connection_Type.ToString})
            ' customCaption is copied as given, so omitting it leaves CustomTranslatedFieldName as
            ' Nothing.
            rslt.CustomTranslatedFieldName = customCaption
            Return rslt
        End Function

#End Region

    End Class
End Namespace
