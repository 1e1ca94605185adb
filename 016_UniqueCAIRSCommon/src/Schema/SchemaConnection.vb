' Describes two related tables: connection paths that belong to a connection group, and multiples
' that tie a path to a terminal and to a frame, row, block and pin position. Each class builds its
' field list once, on first use of DBFields, and every later lookup goes through Fn, which turns a
' Fields member into the stored field's PermName. The DataSet methods CreateForeignKeyConstraints,
' CreateIndexes and CreateTableConstraints expect dsNew to already hold a table named TableName
' with those columns. ConnectionMultiple uses ConnectionPath's GUID relationship and foreign-key
' helper, so each multiple row hangs off a path row.
Option Explicit On
Option Strict On

Imports System.Data

Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
    Partial Public Class ConnectionPath
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Define Schema"
        ''' <summary>
        ''' Asking for the Path_Number name through Fn makes DBFields build the field list if it
        ''' does not exist yet, so the display field is always the registered PermName.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("ConnectionGroup")
            ret.PrimaryDisplayFieldList.Add(Fn(Fields.Path_Number))
            Return ret
        End Function


        ''' <summary>
        ''' Each item is built from a literal name string, the matching Fields member name, and a
        ''' DateTime. The Fields names must match names added in GetFields, or the item points at no
        ''' field this class defines.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim Ret As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)            ' Table, Field,Date
            Ret.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information", Fields.Path_Information.ToString, New DateTime(2011, 2, 24)))
            Ret.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_1", Fields.Path_Misc_1.ToString, New DateTime(2011, 2, 24)))
            Ret.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_2", Fields.Path_Misc_2.ToString, New DateTime(2011, 2, 24)))
            Ret.Add(New Utility.ChangeSchemaItem("ConnectionGUID", Fields.ConnectionGroupGUID.ToString, New DateTime(2011, 6, 24)))
            Return Ret
        End Function


        ''' <summary>
        ''' Every DBField, index, constraint and foreign key in this class takes its table name from
        ''' here.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it. The third argument is True for the
        ''' GUID, key, number and flag columns and False for the free-text columns. Fields members
        ''' not added here have no entry in the collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The row key gets a new Guid by default, while the parent link below defaults to an
            ' empty value and must be set by the caller.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID))

            ' Passing ConnectionGroup.GUIDRelationship ties this column to the group table in the
            ' field metadata. CreateForeignKeyConstraints adds the matching DataSet relation.
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionGroupGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Empty, ConnectionGroup.GUIDRelationship, p_fieldDescription:="Identifies the Connection."))

            m_DbFields.Add(New DBField(TableName, Fields.Path_Number.ToString, True, GetType(Int32), p_fieldDescription:="Provides a Path Number."))
            ' Path_Information allows 30 characters, while the two misc columns allow 50.
            m_DbFields.Add(New DBField(TableName, Fields.Path_Information.ToString, False, GetType(String), 30, p_fieldDescription:="Allows the User to enter custom information."))
            m_DbFields.Add(New DBField(TableName, Fields.Reserved.ToString, True, GetType(Boolean), p_fieldDescription:="Provides information about the Connection Path - Reserved."))
            m_DbFields.Add(New DBField(TableName, Fields.Working.ToString, True, GetType(Boolean), p_fieldDescription:="Provides information about the Connection Path - Working."))
            m_DbFields.Add(New DBField(TableName, Fields.Protected.ToString, True, GetType(Boolean), p_fieldDescription:="Provides information about the Connection Path - Protected."))
            m_DbFields.Add(New DBField(TableName, Fields.Loaded.ToString, True, GetType(Boolean), p_fieldDescription:="Provides information about the Connection Path - Loaded."))
            m_DbFields.Add(New DBField(TableName, Fields.Path_Misc_1.ToString, False, GetType(String), 50, p_fieldDescription:="Allows the User to enter custom information."))
            m_DbFields.Add(New DBField(TableName, Fields.Path_Misc_2.ToString, False, GetType(String), 50, p_fieldDescription:="Allows the User to enter custom information."))
            Return m_DbFields
        End Function

        ' Creates the Connection Entry
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Built on the first read and then reused for the life of the instance, so later edits to
        ''' GetFields only affect new instances.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ' Establishes all Foreign Key Constraints
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules: deleting or re-keying a connection group carries through to
            ' its path rows.
            ConnectionGroup.RelateToConnectionGUID(dsNew, TableName, Fn(Fields.ConnectionGroupGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ' Creates and Establishes all indexes including Primary Key and Unique Key.
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A non-unique index, since many paths share one group GUID.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ConnectionGroupGUID)})
        End Sub

        ' Creates and Establishes all Table Constraints
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Path numbers must be unique within a group. For example, group G may hold paths 1
            ' and 2, but a second path 1 in G is rejected, while another group may also use path
            ' 1.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ConnectionGroupGUID), Fn(Fields.Path_Number)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.GUID) works. The lookup is by the enum name string,
        ''' so it only finds members that GetFields registered.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' For example, Fn(Fields.Path_Number, True) gives TableName &amp; "." &amp; the
        ''' Path_Number PermName. Without the flag, only the PermName is returned.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property
        ''' <summary>
        ''' Joins the parts with no spaces or quoting. For example, SQLJoin(Fields.Path_Number, "=",
        ''' "5") gives TableName &amp; ".", then the PermName, then "=5", so callers must supply any
        ''' spacing or quotes themselves.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        ''' <summary>
        ''' Lets a child table point one of its columns at this table's GUID. A temporary instance
        ''' supplies the parent table name and the GUID PermName, and the caller chooses the delete
        ''' and update rules.
        ''' </summary>
        Friend Shared Sub RelateToConnectionPathGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' This is intended to be called by the ConnectionPath Table.
            Dim SchemaClass As New ConnectionPath  ' Parent Class
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SchemaClass.TableName, p_FieldToRelate, SchemaClass.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ' Count of Primary Key is 1
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim SchemaClass As New ConnectionPath  ' Parent Class
            ' Uses GUID as the key name and passes the Path_Number and Path_Information names
            ' alongside it. ConnectionMultiple.GetFields uses this for its ConnectionPathGUID
            ' column.
            Return New DBField.SchemaRelationship(SchemaClass, Fields.GUID.ToString, {Fields.Path_Number.ToString, Fields.Path_Information.ToString})
        End Function

        ''' <summary>
        ''' Always True for this table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Connection. Provides a Path Number, and Information relating to the Connection Path - Reserved, Working, Protected, or Loaded. Allows three places for User to enter Custom Information."
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Only the first ten members, Path_Number through Loaded, are added in GetFields. Path and
        ''' the members after it have no DBField, so DBFieldItem and Fn find no entry for them.
        ''' </summary>
        Public Enum Fields
            Path_Number
            Path_Information
            Path_Misc_1
            Path_Misc_2
            ConnectionGroupGUID
            GUID
            Reserved
            Working
            [Protected]
            Loaded
            Path
            ConnectionGUID
            Active
            Reserve
            InUse
            BlockAddition
            PathUsage
            PathName
            BoxDetailGUID
            Connection1
            Guid_ConnectionGroup
            BindingPostNumber
            ConnectionIndex
            ConnectionGroup
            ID
            Connection_Path_Name
        End Enum
    End Class

    Partial Public Class ConnectionMultiple
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Define Schema"
        ''' <summary>
        ''' Same action class as ConnectionPath, but no primary display field is set.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("ConnectionGroup")
            Return ret
        End Function


        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Assigns m_DbFields directly as well as returning it. The two required links default to
        ''' an empty value, and the position and appearance columns are all optional.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID))

            ' Both links are required and each carries a relationship for its parent table. The
            ' terminal-and-path pair is also made unique in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionPathGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Empty, ConnectionPath.GUIDRelationship, p_fieldDescription:="Identifies the Connection Path."))
            m_DbFields.Add(New DBField(TableName, Fields.TerminalGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Empty, Terminal.GUIDRelationship, p_fieldDescription:="Identifies the Terminal."))

            ' Binding_Post is an optional Int32. Row, block and pin are optional Int16 values.
            m_DbFields.Add(New DBField(TableName, Fields.Binding_Post.ToString, False, GetType(Int32), p_fieldDescription:="Provides Information about the Binding Post."))
            ' Optional frame link. The length argument is left out, and
            ' TerminalFrame.GUIDRelationship is called with Nothing.
            m_DbFields.Add(New DBField(TableName, Fields.FrameGUID.ToString, False, GetType(Guid), , DbFieldDefault.Empty, TerminalFrame.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the Frame."))
            m_DbFields.Add(New DBField(TableName, Fields.Row_Number.ToString, False, GetType(Int16), p_fieldDescription:="Provides information about the Terminal - Row."))
            m_DbFields.Add(New DBField(TableName, Fields.Block_Number.ToString, False, GetType(Int16), p_fieldDescription:="Provides information about the Terminal - Block."))
            m_DbFields.Add(New DBField(TableName, Fields.Pin_Number.ToString, False, GetType(Int16), p_fieldDescription:="Provides information about the Terminal - Pin."))
            ' Columns the client's FacilitiesConnectivityControl reads from the path dropdown rows; nullable, session-8 ruling; TerminalAppearanceList selects them.
            m_DbFields.Add(New DBField(TableName, Fields.terminalAppearanceKEY.ToString, False, GetType(Guid), p_fieldDescription:="The terminal appearance of the multiple (named by the client's connectivity control)."))
            ' The two text columns, terminalPosition and ValueVALUE, each allow 100 characters.
            ' The Guid and number columns have no length.
            m_DbFields.Add(New DBField(TableName, Fields.terminalPosition.ToString, False, GetType(String), 100, p_fieldDescription:="The terminal position of the multiple (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.appearanceKEY.ToString, False, GetType(Guid), p_fieldDescription:="The appearance of the multiple (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.appearanceNumber.ToString, False, GetType(Int32), p_fieldDescription:="The appearance number of the multiple (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.ValueVALUE.ToString, False, GetType(String), 100, p_fieldDescription:="The appearance type text of the multiple (named by the client's connectivity control)."))

            Return m_DbFields
        End Function

        ' Creates the Connection Entry
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Built on the first read and then reused by this instance.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ' Establishes all Foreign Key Constraints
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting or re-keying a terminal carries through to its multiples. The path,
            ' row/block and frame relations below use Rule.None, so changes in those parents are
            ' not carried to these rows.
            Terminal.RelateToTerminalGUID(dsNew, TableName, Fn(Fields.TerminalGUID), Rule.Cascade, Rule.Cascade)
            ConnectionPath.RelateToConnectionPathGUID(dsNew, TableName, Fn(Fields.ConnectionPathGUID), Rule.None, Rule.None)
            ' Relates the frame, row and block trio to TerminalRowBlockPin as one compound key.
            ' Pin_Number is not part of this relation.
            TerminalRowBlockPin.RelateToFrameGUIDRowAndBlock(dsNew, TableName, Fn(Fields.FrameGUID), Fn(Fields.Row_Number), Fn(Fields.Block_Number), Rule.None, Rule.None)
            TerminalFrame.RelateToFrameGUID(dsNew, TableName, Fn(Fields.FrameGUID), Rule.None, Rule.None)
        End Sub

        ' Creates and Establishes all indexes including Primary Key and Unique Key.
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Builds a non-clustered index keyed on ConnectionPathGUID, with TerminalGUID as an
            ' extra included column, so listing the terminals on one path can be answered from the
            ' index.
            Dim Args As New ADOMod.BuildIndexArgs With {.Table = dsNew.Tables(TableName)}
            Args.ClusterOption = ADOMod.ClusterType.NonClustered
            Args.SetFieldsToIndex(New String() {Fn(Fields.ConnectionPathGUID)})
            Args.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.TerminalGUID)})
            ADOMod.CreateIndexNonUnique(Args)
        End Sub

        ' Creates and Establishes all Table Constraints
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The row GUID is unique on its own.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' A terminal can appear only once on a given path. For example, terminal T may sit on
            ' paths P1 and P2, but not twice on P1.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.TerminalGUID), Fn(Fields.ConnectionPathGUID)})
            ' Makes the full terminal, frame, row, block and pin position unique, with the extra
            ' False and Nothing arguments passed to ADOMod.CreateUNIQUEConstraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.TerminalGUID), Fn(Fields.FrameGUID), Fn(Fields.Row_Number), Fn(Fields.Block_Number), Fn(Fields.Pin_Number)}, False, Nothing)
        End Sub

        ''' <summary>
        ''' Looks up by the enum name string, so it only finds members registered in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' For example, Fn(Fields.TerminalGUID, True) gives TableName &amp; "." &amp; the
        ''' TerminalGUID PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property
        ''' <summary>
        ''' Same plain concatenation as ConnectionPath.SQLJoin: no spaces or quoting are added.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        ''' <summary>
        ''' A child table uses this to point a column at this table's GUID, using a temporary
        ''' instance for the table name and the GUID PermName.
        ''' </summary>
        Friend Shared Sub RelateToMultipleGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' This is intended to be called by the ConnectionMultiple Table.
            Dim SchemaClass As New ConnectionMultiple  ' Parent Class
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SchemaClass.TableName, p_FieldToRelate, SchemaClass.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Always True for this table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Identifies Connection Path, Terminal, and Frame. Provides information about the Binding Post and the Terminal - Row, Block, and Jack."
            End Get
        End Property
#End Region

        ''' <summary>
        ''' GetFields registers the first eight members, GUID through Pin_Number, and the last five,
        ''' terminalAppearanceKEY through ValueVALUE. The members from value_data_to_path to
        ''' InFrameGUID have no DBField, so Fn finds no entry for them.
        ''' </summary>
        Public Enum Fields
            GUID
            ConnectionPathGUID
            TerminalGUID
            Binding_Post
            FrameGUID
            Row_Number
            Block_Number
            Pin_Number
            value_data_to_path
            to_terminal_number
            to_frame_number
            to_building_number
            term_appearance_key
            termination_date
            in_terminal_key
            terminal_type_key
            Connection1
            Building5
            BindingPostNumber
            REF_TerminalFrame
            REF_Connection
            REF_Terminal
            BindingPost
            ConnectionPathNumber
            ApparanceOrder
            PairOrder
            ConnSeqOrder
            RelSeqOrder
            ConnectionPath
            Terminal
            InFrameGUID
            ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling.
            terminalAppearanceKEY
            terminalPosition
            appearanceKEY
            appearanceNumber
            ValueVALUE
        End Enum
    End Class

End Namespace
