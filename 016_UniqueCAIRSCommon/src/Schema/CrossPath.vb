' Describes the CrossPath table to the schema framework: its columns, the links to its parent
' tables, its indexes and its unique constraints. The column definitions are built once, on the
' first read of DBFields. Every lookup by enum member, through DBFieldItem, fn or SQLJoin, then
' goes through that cached collection. The three Create methods take a DataSet, find the table in
' it by the CrossPath name, and use fn to turn enum members into column names, so the DataSet must
' already hold that table with those columns. The other members report fixed metadata: the table
' name, an action class, one schema change item, visibility and a description.
Imports Unique.Utilities

Namespace Schema

	''' <summary>
	''' Schema for the CrossPath table. Each row places one connection path on a cross terminal, at
	''' a given position, through a multiple.
	''' </summary>
	Public Class CrossPath
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema

#Region " Member Variables "
		''' <summary>
		''' Cache for the column definitions. It is an instance field, so each CrossPath object
		''' builds its own collection. It stays Nothing until DBFields is first read, and it is
		''' replaced as a whole whenever GetFields runs.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		''' <summary>
		''' Used as the table name on every DBField, as the key that finds the table in the DataSets
		''' passed to the Create methods, and as the prefix fn adds when asked for a qualified name.
		''' </summary>
		Public Const TblName As String = "CrossPath"
#End Region

#Region " Enum of Fields "
		''' <summary>
		''' Each member's name becomes a stored field name through ToString. Renaming a member
		''' renames the field and changes the key DBFieldItem looks up.
		''' </summary>
		Public Enum Fields
            ''' <summary>
            ''' Every member of this enum has a matching Add in GetFields. A new member therefore
            ''' needs a new DBField there as well, or DBFieldItem and fn have no field under its
            ''' name.
            ''' </summary>
            GUID                '[AllowQUERY][SortOrderNumberOne]

            'Path Composition
            CrossConnectGUID    '[GroupSetting(??, "Path Composition")][ForeignKey(CrossConnect.Name.GUID, "Cross Connect")][DropDownNew]
            CrossTerminalGUID   '[GroupSetting(??, "Path Composition")][ForeignKey(CrossTerminal.Name.GUID, "Cross Terminal")][AllowQUERY]
            ConnectionPathGUID  '[GroupSetting(??, "Path Composition")][ForeignKey(ConnectionPath.Name.GUID, "Connection Path")][AllowQUERY][AllowFLAG]
            MultipleGUID        '[GroupSetting(??, "Path Composition")][AllowQUERY][AllowSEARCH][ForeignKey(ConnectionMultiple.Name.GUID, "", False)]
            InMultipleGUID      '[GroupSetting(??, "Path Composition")][AllowQUERY][AllowSEARCH][ForeignKey(ConnectionMultiple.Name.GUID, "", False)]
            Position            '[GroupSetting(??, "Path Composition")]
            MultiChannelGUID    '[GroupSetting(??, "Path Composition")][AllowNull]
            PathUsageGUID       '[GroupSetting(??, "Path Composition")][ForeignKey(PathUsage.Name.GUID, "Path Usage")][DropDownNew(LogicFields:=.Path_Usage)]
            CableNumberOrder
            PathEndGUID
            TerminalConnectionGUID
		    ' Columns the client's set management (FrmConfSetDetailsNew connectivity path) names; nullable, session-8 ruling; ConnectivityPathList selects them.
		    EntityLevel
		    ProductName
		    ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling; ConnectivityPathList selects them.
		    Reference
		    RowId
		    RowKEY
		    SourceConnectGuid
		    SourcePath
		    SourcePhysicalName
		    SourceBuildingDisplayName
		    SourceTerminalName
		    SourceTerminalType
		    SourceConnectFrame
		    SourceConnectRow
		    SourceMedium
		    SourceBay
		    SourceUnit
		    SourceUserComment
		    DestinationConnectionNumber
		    DestinationPhysicalName
		    DestinationBuildingDisplay
		    DestinationConnectFrame
		    DestinationConnectRow
		    DestinationMedium
		    DestinationUserComment
		    ''' <summary>
		    ''' Members from here on start lower case, and ToString keeps that case, so the stored
		    ''' field names start lower case too, for example connectionNumber.
		    ''' </summary>
		    connectionNumber
		    inTerminal
		    inFrame
		    buildingNumber
		    frameType
		    terminationDate
		    terminalTypeKEY
		    terminalUsageKEY
		    terminalAppearanceKEY
		    terminalPositionKEY
		    appearanceKEY
		    appearanceNumber
		    appearanceType
		    PoleSpecs
		    ConnectionType
		End Enum

#End Region

#Region " Meta Properties "
        ''' <summary>
        ''' Builds a new properties object on each call and registers a single action class,
        ''' ConnectionGroup.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties()
            objMetaProperties.ActionClass.Add("ConnectionGroup")
            ' Assigning to the function name sets the return value, and the function ends right
            ' after.
            GetMetaProperties = objMetaProperties
        End Function

        ''' <summary>
        ''' Schema change history, reported through IClsChangedSchema. Each item names a changed
        ''' item and when it changed.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            ' Built fresh on each call; the list holds a single item, naming Channel_Number.
            Dim objColl As New List(Of Utility.ChangeSchemaItem)
            objColl.Add(New Utility.ChangeSchemaItem("Channel_Number", New DateTime(2010, 3, 10)))
            Return objColl
        End Function
#End Region

#Region " Accessor Properties "
        ''' <summary>
        ''' Returns the constant rather than a field, so the name is available before DBFields is
        ''' built and never changes.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
#End Region

#Region " Schema "
        ''' <summary>
        ''' Makes a new collection each time it runs and stores it in m_DbFields before filling it,
        ''' so the cache and the returned value are the same object. Fields go in in the order
        ''' below, which follows the enum except for PathUsageGUID, added after
        ''' TerminalConnectionGUID.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The row key gets AutoGUID as its default. The unique constraint on it is added in
            ' CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AutoGUID))
            ' The parent links take ParentTblFirstRec as their default and the parent table's
            ' GUIDRelationship as their relation argument.
            m_DbFields.Add(New DBField(TableName, Fields.CrossConnectGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, CrossConnect.GUIDRelationship()))
            m_DbFields.Add(New DBField(TableName, Fields.CrossTerminalGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, CrossTerminal.GUIDRelationship(), , , "Identifies the Cross Terminal."))
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionPathGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, ConnectionPath.GUIDRelationship(), , , "Identifies the Connection Path."))
            ' MultipleGUID passes no relation argument here. Its link to ConnectionMultiple is
            ' made only in CreateForeignKeyConstraints, the same as for InMultipleGUID.
            m_DbFields.Add(New DBField(TableName, Fields.MultipleGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, , , , "Identifies the Row-Block-Pin or Binding Post"))
            ' InMultipleGUID, MultiChannelGUID and PathUsageGUID pass False as the third argument,
            ' where every other field passes True.
            m_DbFields.Add(New DBField(TableName, Fields.InMultipleGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, , , , "Identifies the In-Row-Block-Pin or In-Binding Post"))
            ' Stored as Short, so Position can range from -32768 to 32767. CreateIndexes pairs it
            ' with CrossTerminalGUID.
            m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(Short), 0, DbFieldDefault.ParentTblFirstRec, , , , "Allows connectivity to sort in the order it was entered."))
            ' Works with the (ConnectionPathGUID, MultiChannelGUID) unique constraint. A path
            ' spread over four strands needs four rows, each with its own MultiChannelGUID.
            m_DbFields.Add(New DBField(TableName, Fields.MultiChannelGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, , , , "For paths that are multi-channel paths, such as fiber strands or ISDN paths, this GUID value allows for duplication of the path across multiple cross path records.  This value does not relate to any other record and is used for contraint enforcement purposes only."))
            ' These three leave the length and default arguments empty, unlike the link fields
            ' above, so they take whatever DBField uses when those arguments are omitted.
            m_DbFields.Add(New DBField(TableName, Fields.CableNumberOrder.ToString, False, GetType(Integer), , , , , , "The cable number order of the path."))
            m_DbFields.Add(New DBField(TableName, Fields.PathEndGUID.ToString, False, GetType(Guid), , , , , , "The end of the path."))
            m_DbFields.Add(New DBField(TableName, Fields.TerminalConnectionGUID.ToString, False, GetType(Guid), , , , , , "The terminal connection of the path."))
            ' Kept in a local so CustomDropDown can be set after construction and before the field
            ' is added.
            Dim objDbField As DBField = New DBField(TableName, Fields.PathUsageGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, PathUsage.GUIDRelationship, , , "Identifies how the path is being used in the current connectivity.")
            objDbField.CustomDropDown = True
            m_DbFields.Add(objDbField)

            ' Columns the client's set management (FrmConfSetDetailsNew connectivity path) names; nullable, session-8 ruling; ConnectivityPathList selects them.
            m_DbFields.Add(New DBField(TableName, Fields.EntityLevel.ToString, False, GetType(Int16), p_fieldDescription:="The Entity Level of the cross path (named by the client's set management)."))
            ' String columns cap their length with p_maxLength at 50, 100 or 255 characters. 255
            ' is used only for the two user comment fields and PoleSpecs.
            m_DbFields.Add(New DBField(TableName, Fields.ProductName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Product Name of the cross path (named by the client's set management)."))
            ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling; ConnectivityPathList selects them.
            m_DbFields.Add(New DBField(TableName, Fields.Reference.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The reference of the path entry (named by the client's connectivity control)."))
            ' RowId and appearanceNumber are Int32 and EntityLevel is Int16. CableNumberOrder
            ' above uses Integer, which in Visual Basic is the same type as Int32.
            m_DbFields.Add(New DBField(TableName, Fields.RowId.ToString, False, GetType(Int32), p_fieldDescription:="The row number of the path entry in its terminal (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.RowKEY.ToString, False, GetType(Guid), p_fieldDescription:="The key of the path entry row, renewed whenever its in-side data is cleared (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceConnectGuid.ToString, False, GetType(Guid), p_fieldDescription:="The source connection of the path entry (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourcePath.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The source path (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourcePhysicalName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The source physical name (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceBuildingDisplayName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The source building shown (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceTerminalName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The source terminal name (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceTerminalType.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The source terminal type (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceConnectFrame.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The source frame (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceConnectRow.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The source row (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceMedium.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The source medium (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceBay.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The source bay (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceUnit.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The source unit (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.SourceUserComment.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The user comment on the source side (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationConnectionNumber.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The destination connection number (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationPhysicalName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The destination physical name (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationBuildingDisplay.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The destination building shown (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationConnectFrame.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The destination frame (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationConnectRow.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The destination row (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationMedium.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The destination medium (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.DestinationUserComment.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The user comment on the destination side (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.connectionNumber.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The connection (pair) number of the in-side appearance (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.inTerminal.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The in-side terminal number (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.inFrame.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The in-side frame number (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.buildingNumber.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The in-side building number (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.frameType.ToString, False, GetType(Guid), p_fieldDescription:="The in-side terminal appearance (frame type) (named by the client's connectivity control)."))
            ' terminationDate is the only Date column in the table.
            m_DbFields.Add(New DBField(TableName, Fields.terminationDate.ToString, False, GetType(Date), p_fieldDescription:="The in-side termination date (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.terminalTypeKEY.ToString, False, GetType(Guid), p_fieldDescription:="The terminal type of the in-side appearance (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.terminalUsageKEY.ToString, False, GetType(Guid), p_fieldDescription:="The path key of the chosen terminal appearance usage (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.terminalAppearanceKEY.ToString, False, GetType(Guid), p_fieldDescription:="The chosen terminal appearance (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.terminalPositionKEY.ToString, False, GetType(Guid), p_fieldDescription:="The chosen terminal position (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.appearanceKEY.ToString, False, GetType(Guid), p_fieldDescription:="The chosen appearance (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.appearanceNumber.ToString, False, GetType(Int32), p_fieldDescription:="The number of the chosen appearance (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.appearanceType.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The type of the chosen appearance (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.PoleSpecs.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The pole specifications of the path entry (named by the client's connectivity control)."))
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionType.ToString, False, GetType(Guid), p_fieldDescription:="The connection type (the in path, when the connection type includes the group in its name) (named by the client's connectivity control)."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Exposed through IClsDataDefinition.DataFields, so the framework reads the same cached
        ''' collection that the lookups below use.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Built on first access and then reused. GetFields also assigns m_DbFields itself.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

		''' <summary>
		''' Only the cross terminal link cascades, so deleting or re-keying a cross terminal carries
		''' its cross paths along. The other links pass Rule.None.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Each fn call here reads DBFields, so the column definitions exist at this point even
            ' if nothing read them before.
            CrossConnect.RelateToCrossConnectGUID(dsNew, TableName, fn(Fields.CrossConnectGUID), Data.Rule.None, Data.Rule.None)
            CrossTerminal.RelateToCrossTerminalGUID(dsNew, TableName, fn(Fields.CrossTerminalGUID), Data.Rule.Cascade, Data.Rule.Cascade)
            ConnectionPath.RelateToConnectionPathGUID(dsNew, TableName, fn(Fields.ConnectionPathGUID), Data.Rule.None, Data.Rule.None)
            ConnectionMultiple.RelateToMultipleGUID(dsNew, TableName, fn(Fields.MultipleGUID), Data.Rule.None, Data.Rule.None)
            ' InMultipleGUID gets its own relation to the same parent table as MultipleGUID.
            ConnectionMultiple.RelateToMultipleGUID(dsNew, TableName, fn(Fields.InMultipleGUID), Data.Rule.None, Data.Rule.None)
            PathUsage.RelateToGUID(dsNew, TableName, fn(Fields.PathUsageGUID), Data.Rule.None, Data.Rule.None)

		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Every index here is non-unique. Uniqueness is enforced only by the constraints in
			' CreateTableConstraints.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {fn(Fields.CrossConnectGUID)})
            ' Pairs terminal with Position, so a terminal's paths can be read back in the order
            ' they were entered.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {fn(Fields.CrossTerminalGUID), fn(Fields.Position)})
            ' Each of the two multiple columns gets its own index, matching the two separate
            ' relations to ConnectionMultiple.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {fn(Fields.MultipleGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {fn(Fields.InMultipleGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {fn(Fields.PathUsageGUID)})
        End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Makes GUID a single-column unique key for the rows.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.GUID)})
            ' Together with the next constraint, a connection path can repeat only with a
            ' different MultiChannelGUID and a different cross connect.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.ConnectionPathGUID), fn(Fields.MultiChannelGUID)})
            ' Each cross connect can hold a given connection path only once. For example, take
            ' rows (path P, channel M1, connect C1) and (P, M2, C2). A third row (P, M3, C1)
            ' passes the channel check but breaks this constraint, while (P, M1, C3) breaks the
            ' one above.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.ConnectionPathGUID), fn(Fields.CrossConnectGUID)})
        End Sub
#End Region

#Region " Public Properties "
        ''' <summary>
        ''' Looks up by the enum member's name, which matches the key GetFields used.
        ''' </summary>
        Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
            Get
                ' Reading DBFields here builds the collection on first use, so this works before
                ' anything else has touched the fields. The key is the member's name with its case
                ' kept, for example "inTerminal".
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the PermName, prefixed with "CrossPath." when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property [fn](ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The name returned is the field's PermName, not the enum text used as its key.
                fn = Me.DBFieldItem(WhichField).PermName
                ' With IncludeTableInName set, fn(Fields.Position, True) gives "CrossPath."
                ' followed by Position's PermName.
                If IncludeTableInName Then fn = Me.TableName & "." & fn
            End Get
        End Property

        ''' <summary>
        ''' Joins the qualified name, the operator and the value with no spacing or quoting added.
        ''' So SQLJoin(Fields.Position, " = ", "3") gives "CrossPath." plus Position's PermName,
        ''' then " = 3", and the caller supplies any spaces and quotes.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Always True; this schema does not vary its visibility.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fixed text, the same for every instance.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Identifies Cross Terminal, Connection Path, Multiple, and the Cross Path Position."
            End Get
        End Property

#End Region

	End Class

End Namespace
