' Defines three table schemas for collected data. CollectSource names each source and may tie it
' to a site and a switch, CollectSourcePreference holds erase and block-start settings per source,
' and CollectLocation records each computer that ran a collection session with its start, check-in
' and end times. Each class builds its column list lazily through DBFields, takes column names
' from its Fields enum, and adds unique constraints, foreign keys and indexes to the DataSet table
' named TableName. Preferences point at CollectSource through CollectSource.GUIDRelationship and
' CollectSource.RelateToGUID, and CollectSource points at Site and Switch the same way. The
' foreign key methods pass the DataSet together with both table names, so the referenced tables
' are expected in that same DataSet.
Imports System.ComponentModel
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.Meta.DBSchema


Namespace Schema
    ''' <summary>
    ''' The collection source table stores information about a source of collected data.  When data is collected by various collect services, 
    ''' the collect source will identify where the data needs to be collected from and will point it in the right direction.  The collection source 
    ''' also points to the collection preferences including what options are set for the data collection process.  The collection source allows
    ''' for a normalized database by linking information only once and creating a preference collection which reuses the collection 
    ''' preference settings that are related to the collect source.
    ''' </summary>
    Partial Public Class CollectSource
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Reports this table's own name as the action class, whereas the two classes below add the
        ''' literal "CollectSource".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New MetaSchemaProperties
            objProperties.ActionClass.Add(TblName)
            Return objProperties
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            ' Builds the column list and stores it in m_DbFields. DBFields calls this only while
            ' that field is Nothing, so later reads reuse the same collection.
            m_DbFields = New DBFieldCollection

            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
                .Add(New DBField(TableName, Fields.Collection_Source_Name.ToString, True, GetType(String), 255, , , , , "The unique name of the collection source."))
                ' SiteGUID and SwitchGUID are the only columns given lookup relationships, here to
                ' Site and Switch. These match the foreign keys added in
                ' CreateForeignKeyConstraints and the indexes added in CreateIndexes.
                .Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , , Site.GUIDRelationship(Nothing, False), , , "Optional site reference related to collected data.  When collecting call records or any record with a site reference, this referece is used automatically during the matching process."))
                .Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), , , Switch.GUIDRelationship(Nothing), , , "Optional switch reference related to collected data.  When collecting call records or any record with a switch reference, this referece is used automatically during the matching process."))
                .Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "An optional description of the collection source, which may include what type of data is being collected, etc..."))
            End With

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first read of DBFields creates the collection, and every later
                ' read on the same instance returns it unchanged.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' Collection_Source_Name is unique on its own, so two sources cannot share a name. It
            ' is also the column GUIDRelationship lists beside the key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Collection_Source_Name)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both links pass Rule.None for the delete and update rules, unlike the Cascade rules
            ' that CollectSourcePreference uses toward this table.
            Site.RelateToSiteGuid(dsNew, TableName, Fn(CollectSource.Fields.SiteGUID), Rule.None, Rule.None)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(CollectSource.Fields.SwitchGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique, because many sources may point at the same site or the same switch.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SiteGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID)})
        End Sub

        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Global.Unique.Utilities.DBField
            Get
                ' Looks up by the enum member's text, which is the same string GetFields used as
                ' the column name, so Me(Fields.SiteGUID) finds the SiteGUID field.
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim strTemp As String

                strTemp = WhichField.ToString
                ' Fn(Fields.SiteGUID) returns "SiteGUID"; with IncludeTableInName set to True it
                ' returns TableName & ".SiteGUID".
                If IncludeTableInName Then strTemp = TableName & "." & strTemp

                Return strTemp
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies a source of collected data.  These records can be added by remote collection processes such as UCE."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' Creates an instance only to read TableName and the GUID column name, which become
            ' the target side of the foreign key.
            Dim ots As New CollectSource
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ots.TableName, p_GUIDFieldToRelate, ots.Fn(CollectSource.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim objSchema As New CollectSource
            ' Used by CollectSourcePreference.GetFields for its CollectSourceGUID column. Pairs
            ' the GUID key with Collection_Source_Name.
            Return New DBField.SchemaRelationship(objSchema, CollectSource.Fields.GUID.ToString, {Fields.Collection_Source_Name.ToString})
        End Function
        ''' <summary>
        ''' Member names double as column names, so renaming one renames the column in every method
        ''' above.
        ''' </summary>
        Public Enum Fields
            GUID
            Collection_Source_Name
            SiteGUID
            SwitchGUID
            Description
        End Enum
    End Class

    Partial Public Class CollectSourcePreference
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Uses the "CollectSource" action class instead of its own table name.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New MetaSchemaProperties
            objProperties.ActionClass.Add("CollectSource")
            Return objProperties
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
                ' CollectSourceGUID is the only column here with a relationship, taken from
                ' CollectSource.GUIDRelationship.
                .Add(New DBField(TableName, Fields.CollectSourceGUID.ToString, False, GetType(Guid), , , CollectSource.GUIDRelationship, , , "Reference to the collect source.  An empty value indicates the default preference for location records that have no related preference record."))
                ' Stored as Byte, so the interval count ranges from 0 to 255.
                .Add(New DBField(TableName, Fields.Erase_Old_Data_Interval.ToString, True, GetType(Byte), , , , , , "The interval in which old data should be erased."))
                ' The Global qualification is needed because, inside namespace Schema, the name
                ' CollectSource binds to the schema class Schema.CollectSource rather than to the
                ' DTO type that declares CollectIntervalType and BlockStartOption.
                .Add(New DBField(TableName, Fields.Erase_Interval_Type.ToString, True, GetType(Byte), , , , , , "The type of interval related to erasing old data, such as never, minutes, hours, days, months, years, etc...", , New DBField.EnumDropdownManagerClass(Of Global.Unique.DTO.Table.CollectSource.CollectIntervalType)))
                .Add(New DBField(TableName, Fields.Preferred_Block_Start_Option.ToString, True, GetType(Byte), , , , , , "Determines the preferred start option for blocks, such as default (which is currently new block per file), new block per file, new block daily, or new block per session.  Blocks collected as part of a CES process are always be session regardless of this setting value.", , New DBField.EnumDropdownManagerClass(Of Global.Unique.DTO.Table.CollectSource.BlockStartOption)))
            End With

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Same lazy build as CollectSource.DBFields: GetFields runs once, and its result
                ' is cached in m_DbFields.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' The unique constraint on CollectSourceGUID allows at most one preference row per
            ' collect source value.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.CollectSourceGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes Cascade for both the delete rule and the update rule, where CollectSource's
            ' own links to Site and Switch pass None.
            CollectSource.RelateToGUID(dsNew, TableName, Fn(CollectSourcePreference.Fields.CollectSourceGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Adds nothing; CollectSourceGUID is covered only by the unique constraint above.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Global.Unique.Utilities.DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim strTemp As String

                strTemp = WhichField.ToString
                ' For example, Fn(Fields.Erase_Interval_Type, True) gives TableName followed by
                ' ".Erase_Interval_Type".
                If IncludeTableInName Then strTemp = TableName & "." & strTemp

                Return strTemp
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Preferences related to a collection source."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Each name is also the column name, and Fn and the indexer turn a member into that text.
        ''' </summary>
        Public Enum Fields
            GUID
            CollectSourceGUID
            Erase_Old_Data_Interval
            Erase_Interval_Type
            Preferred_Block_Start_Option
        End Enum
    End Class

    Partial Public Class CollectLocation
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Reports the same "CollectSource" action class as CollectSourcePreference.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New MetaSchemaProperties
            objProperties.ActionClass.Add("CollectSource")
            Return objProperties
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
                ' Location_Computer_Name is the identifying column. CreateTableConstraints makes
                ' it unique, and GUIDRelationship lists it beside the key.
                .Add(New DBField(TableName, Fields.Location_Computer_Name.ToString, True, GetType(String), 255, , , , , "The name of the computer where the session was started."))
                .Add(New DBField(TableName, Fields.Location_IP_Address.ToString, False, GetType(String), 60, , , , , "The IP Address of the computer where the session was started."))
                .Add(New DBField(TableName, Fields.Location_IPv6_Address.ToString, False, GetType(String), 60, , , , , "The IPv6 Address of the computer where the session was started."))
                ' These three dates are passed True, while the expected check-in date and the end
                ' date below are passed False, and their descriptions say those two may be empty.
                .Add(New DBField(TableName, Fields.Location_Date_Added.ToString, True, GetType(DateTime), , , , , , "The date and time that this location was added."))
                .Add(New DBField(TableName, Fields.Location_Last_Start_Date.ToString, True, GetType(DateTime), , , , , , "The date and time that this location was last started."))
                .Add(New DBField(TableName, Fields.Location_Last_Check_In_Date.ToString, True, GetType(DateTime), , , , , , "The last date and time that the service or process checked in.  This information can be used to monitor a session to make sure it is still running."))
                .Add(New DBField(TableName, Fields.Location_Latest_Expected_Check_In_Date.ToString, False, GetType(DateTime), , , , , , "The latest date and time that the service or process is expected to checked in, after accounting for the related grace period.  This information can be used to monitor a session to make sure it is still running.  If this value is empty, the service does not support regular check-ins and cannot be monitored using this information."))
                .Add(New DBField(TableName, Fields.Location_Last_End_Date.ToString, False, GetType(DateTime), , , , , , "The date and time that this location was last ended or shut down.  If the last process was not ended through a standard shut down or ending process, this date might not get set."))
            End With

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' Allows one row per computer name: adding a second row with an existing
            ' Location_Computer_Name violates this constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Location_Computer_Name)})
        End Sub

        ''' <summary>
        ''' Adds nothing, because no column here points at another table; other tables point here
        ''' through RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary>
        ''' Adds nothing; lookups by computer name rely on the unique constraint alone.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Global.Unique.Utilities.DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim strTemp As String

                strTemp = WhichField.ToString
                ' For example, Fn(Fields.Location_IP_Address) returns "Location_IP_Address", and
                ' the table-qualified form prefixes TableName and a dot.
                If IncludeTableInName Then strTemp = TableName & "." & strTemp

                Return strTemp
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Location where data was collected for a collect source."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim ots As New CollectLocation
            ' Fields.GUID is unqualified here and resolves to CollectLocation.Fields inside this
            ' class.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ots.TableName, p_GUIDFieldToRelate, ots.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim objSchema As New CollectLocation
            ' Pairs the GUID key with Location_Computer_Name, the same column that is unique in
            ' CreateTableConstraints.
            Return New DBField.SchemaRelationship(objSchema, CollectLocation.Fields.GUID.ToString, {CollectLocation.Fields.Location_Computer_Name.ToString})
        End Function
        Public Enum Fields
            GUID
            Location_Computer_Name
            Location_IP_Address
            Location_IPv6_Address
            Location_Date_Added
            Location_Last_Start_Date
            Location_Last_Check_In_Date
            Location_Latest_Expected_Check_In_Date
            Location_Last_End_Date
        End Enum
    End Class

End Namespace
