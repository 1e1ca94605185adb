Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Table of classes of restriction kept per switch. Each row can point through NameGuid to a
    ''' shared name in ClassOfRestrictionName, so several switches can carry the same common name.
    ''' </summary>
    Public Class SwitchClassOfRestriction
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Constants"
        Public Const TblName As String = "Switch_Class_Of_Restriction"

#End Region

#Region "Schema Implementation"
        ''' <summary>
        ''' Defines the meta-data repository relationships between the FNs on this table and other FNs specifically identifying 'User' actions that cause database updates. </summary>
        ''' <returns>Returns the Meta properties defined for the table fields; otherwise, an empty meta-data collection.</returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Ties this table to the "Switch" action class, so its user actions are grouped with
            ' the switch.
            Dim oMP As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' Specify fields for meta data
            oMP.ActionClass.Add("Switch")
            Return oMP
        End Function

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The field list is built once per instance on first use. Each New
        ''' SwitchClassOfRestriction builds its own collection.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' If m_DbFields is nothing then it hasn't been instantiated yet.  Build the fields when the property is first needed
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Fills m_DbFields directly and also returns it, so the assignment in DBFields stores the
        ''' same collection. The third argument is True for GUID, SwitchGUID and
        ''' Class_Of_Restriction and False for Description and NameGuid, matching the
        ''' Required/Optional notes on the Fields enum.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' Fields as defined in Lucent documentation - January 2003

            m_DbFields.Add(New DBField(TableName, SwitchClassOfRestriction.Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, SwitchClassOfRestriction.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.RealZero, Switch.GUIDRelationship(Nothing), , , "Identifies the Switch."))
            ' Restriction code column, up to 50 characters. It is unique only together with
            ' SwitchGUID (see CreateTableConstraints).
            m_DbFields.Add(New DBField(TableName, SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString, True, GetType(String), 50, DbFieldDefault.RealZero, , , , ""))
            m_DbFields.Add(New DBField(TableName, SwitchClassOfRestriction.Fields.Description.ToString, False, GetType(String), 127, DbFieldDefault.RealZero, , , , ""))
            ' Optional link to the shared name. The relationship exposes Class_Of_Restriction_Name
            ' for display.
            m_DbFields.Add(New DBField(TableName, SwitchClassOfRestriction.Fields.NameGuid.ToString, False, GetType(Guid), , DbFieldDefault.RealZero, ClassOfRestrictionName.GUIDRelationship(), Nothing, , "A reference to the common name for this class of restriction."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' GUID alone is unique. The (GUID, SwitchGUID) pair is the parent key for the two-column
        ''' link built by RelateToCORGuid, which makes a referencing row's restriction class belong
        ''' to that row's own switch.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Although Switch and Class of Restriction are the primary keys of the table, 
            'separate CREATE UNIQUE constraints must be used to create composite key
            'using these two fields to support the use of the Switch table field as
            'foreign key for defining referential integrity constraint.
            'Create a unique constraint for Switch and Class of Restriction
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(SwitchClassOfRestriction.Fields.GUID))
            'Create the compound keys for the fields
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(SwitchClassOfRestriction.Fields.GUID), Me.Fn(SwitchClassOfRestriction.Fields.SwitchGUID)})
            ' A restriction code may appear once per switch. The same code may repeat on different
            ' switches.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(SwitchClassOfRestriction.Fields.SwitchGUID), Me.Fn(SwitchClassOfRestriction.Fields.Class_Of_Restriction)})

        End Sub

        ''' <summary>
        ''' Deleting or changing a Switch cascades to its restriction classes. The name link keeps
        ''' the Rule.None defaults, so name rows are not cascaded.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Me.Fn(SwitchClassOfRestriction.Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
            ClassOfRestrictionName.RelateToNameGuid(dsNew, TableName, Me.Fn(SwitchClassOfRestriction.Fields.NameGuid))

        End Sub
        ''' <summary>
        ''' Non-unique indexes on the two lookup columns. The dropdown below filters on both
        ''' SwitchGUID and NameGuid.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Create indexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Me.Fn(SwitchClassOfRestriction.Fields.SwitchGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Me.Fn(SwitchClassOfRestriction.Fields.NameGuid)})
        End Sub

#End Region

#Region "Field Definitions"
        ''' <summary>
        ''' This ENUM provides a unique identifier for each column in the table.  Add new columns as additional
        ''' ENUM values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Fields
            ''' <summary>
            ''' DBFieldItem looks columns up by member name through ToString, so renaming a member
            ''' changes the column it resolves to.
            ''' </summary>
            GUID
            SwitchGUID
            ''' <summary>
            ''' Required: 20 characters, Identifies a User-defined class of restriction with one alpha character and up to
            ''' nineteen alphanumeric characters.  Used in checking the validity of input data.  Possible
            ''' exception is in the case of a Maintenance input command. In this case, validity checking may be
            ''' bypassed (Class_Of_Restriction may have null value).
            ''' </summary>
            ''' <remarks></remarks>
            Class_Of_Restriction
            ''' <summary>Optional: 127 alphanumeric characters. Gives a textual description of the Class_Of_Restriction</summary>
            ''' <remarks></remarks>
            Description
            ''' <summary>
            ''' Optional: Is a reference to the name for this class of restriction.  The Class-Of-Restriction Name
            ''' provides a common name reference stored in another table.
            ''' </summary>
            ''' <remarks></remarks>
            NameGuid
            ' The key column (ValueKEY) of the class of restriction drop-down table, as SwitchClassOfService.Fields.ValueKey
            ' (named by the client's CosCosNameCorCorNameSynchronization); not a column of this table.
            ValueKey
        End Enum

        ''' <summary>
        ''' This provides easier access to Database fields in other classes by providing the short-name field equate
        ''' in Me("FieldEnumValue") format.
        ''' </summary>
        ''' <remarks></remarks>
        <System.Runtime.CompilerServices.IndexerName("DBFieldItem")> _
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>Returns the PermName of the requested field</summary>
        ''' <param name="WhichField">Specifies which field name to return (E.G. Line_Number)</param>
        ''' <param name="IncludeTableInName">Default=False, specify = True to have the table name and a period included on the beginning of return value</param>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.SwitchGUID, True) returns "Switch_Class_Of_Restriction."
                ' followed by that field's PermName. With False, only the PermName is returned.
                Dim w As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    'Add the Table Name and a period to the front of the field name
                    w = Me.TableName & "." & w
                End If
                Return w
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Produces "table.field<Operator>value". Value is appended as given, so the caller supplies the
            ' column name or literal exactly as it must appear in SQL.
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Links the CORGuid field from another table to the GUID field in this table indicating that the Class of Restriciton (CoR) for a certain switch
        ''' that has an Name from another schema.
        ''' </summary>
        ''' <param name="p_dsNew"></param>
        ''' <param name="p_TableToRelate">The FN for the original table having the GUID column</param>
        ''' <param name="p_CORGuidFieldToRelate">The FN for the GUID column of the original table</param>
        ''' <remarks>This relationship will cascade delete any related rows if the EFD in this table gets deleted.</remarks>
        Friend Shared Sub RelateToCORGuid(p_dsNew As DataSet, p_TableToRelate As String, p_CORGuidFieldToRelate As String, p_switchGUIDFieldToRelate As String,
            Optional ByVal deleteRule As Data.Rule = Rule.None, Optional ByVal updateRule As Data.Rule = Rule.None)
            ' The column arrays are positional. p_CORGuidFieldToRelate pairs with GUID and
            ' p_switchGUIDFieldToRelate pairs with SwitchGUID. The parent pair is the composite
            ' unique key created in CreateTableConstraints. Both rules default to Rule.None.
            Dim sw As New SwitchClassOfRestriction
            ADOMod.CreateForeignKeyMultipleKeys(p_dsNew,
                                                p_TableToRelate,
                                                sw.TableName,
                                                {p_CORGuidFieldToRelate, p_switchGUIDFieldToRelate},
                                                {sw.Fn(SwitchClassOfRestriction.Fields.GUID), sw.Fn(SwitchClassOfRestriction.Fields.SwitchGUID)},
                                                deleteRule, "",
                                                updateRule)
        End Sub

        ''' <summary>
        ''' Links the CORGuid field from another table to the GUID field in this table indicating that the Class of Restricion (CoR) for a certain switch has a specific name
        ''' </summary>
        ''' <param name="p_dsNew"></param>
        ''' <param name="p_TableToRelate">The FN for the original table having the GUID column</param>
        ''' <param name="p_CORGuidFieldToRelate">The FN for the GUID column of the original table</param>
        Friend Shared Sub RelateToCORGuid(p_dsNew As DataSet, p_TableToRelate As String, p_CORGuidFieldToRelate As String,
                                           Optional ByVal deleteRule As Data.Rule = Rule.None, Optional ByVal updateRule As Data.Rule = Rule.None)
            ' Links on GUID alone. Unlike the overload above, the referencing row's switch is not
            ' compared with the restriction class's switch.
            Dim sw As New SwitchClassOfRestriction
            ADOMod.CreateForeignKey(p_dsNew,
                                    p_TableToRelate,
                                    sw.TableName,
                                    p_CORGuidFieldToRelate,
                                    sw.Fn(SwitchClassOfRestriction.Fields.GUID),
                                    deleteRule, "", updateRule)
        End Sub
        ''' <summary>
        ''' Creates a relationship object for the GUID field of this table
        ''' </summary>
        ''' <param name="customFieldName">Leave blank to default to the generic name of the field, specify a custom field name (FN) to override the generic name of the field.
        ''' <example>Some instances re-name the GUID field of a table to include the table name, TABLENAME_GUID for instance, but this is not done automatically because
        ''' many of the relationships are predefined without an understanding of the table they reference (for SPECIFIC tables).<br/>
        ''' Use custom names to specify 'overrides' to the generic names of columns in this table when they are used in relationships.</example></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = "") As DBField.SchemaRelationship
            ' The relationship shows Class_Of_Restriction and NameGuid for a GUID. An empty
            ' customFieldName keeps the generic field name.
            Dim s As New SwitchClassOfRestriction
            Dim rel As New DBField.SchemaRelationship(s, SwitchClassOfRestriction.Fields.GUID.ToString,
                                                      {SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString,
                                                       SwitchClassOfRestriction.Fields.NameGuid.ToString})
            If customFieldName <> "" Then rel.CustomTranslatedFieldName = customFieldName
            Return rel
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

        Public ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchClassOfRestriction.TblName
            End Get
        End Property
#Region "Class"
        ''' <summary>
        ''' Dropdown manager for AuthorizationCode.SwitchCORGuid. It lists restriction classes only
        ''' for the switches found in the request's model state, returning GUID as ValueKEY and the
        ''' restriction code as DataVALUE.
        ''' </summary>
        Friend Class DropdownCOR
            Inherits DBField.DropdownManagerClass

            ''' <summary>
            ''' p_sch is not used. The constructor only marks this manager as having a custom
            ''' dropdown.
            ''' </summary>
            Public Sub New(ByVal p_sch As IClsDatabaseSchema)
                MyBase.m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                ' Used only to resolve the ClassOfRestrictionGUID column name when reading rows
                ' from a DataSet.
                Dim authCode As New AuthorizationCode
                Dim sourceTableName As String
                Dim returnCODESFN As String
                Dim columnName As String = dropArgs.DataColumnForDropdown.ColumnName

                ' Any other column gets Nothing, meaning no custom list.
                Select Case columnName
                    Case AuthorizationCode.Fields.SwitchCORGuid.ToString
                        'SwitchGUID can be useful in many other tables, including Authorization_Code
                        sourceTableName = SwitchClassOfRestriction.TblName
                        returnCODESFN = SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString
                    Case Else
                        Return Nothing
                End Select
                'Check if the table has a SwitchGUID column, if not, then we cannot be certain that the table has restrictions based on switch
                'Determine if we already have the necessary information to auto-fill this dropdown
                'Relevant information can come from a variety of sources
                'Capture the source=value from the WEB UI from cache and capture the value of the [source] field from the FillTable call
                'Have to consider multiple rows of information

                Dim lstSwitchID As New List(Of Guid)
                Dim lstCorGUID As New List(Of Guid)
                Dim switchGuid As Guid
                Dim corGuid As Guid
                ' Sources are tried in a fixed order: Ambiguous_GUID, SwitchGUID, DataTable,
                ' DataSet. Each later source is read only while switchGuid is still Guid.Empty. A
                ' stored Guid.Empty is still added to the list and does not stop the later
                ' sources.
                If dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID") Then
                    ' The hashtable value must be a boxed Guid, otherwise CType throws.
                    switchGuid = CType(dropArgs.ModelState.HashTable("Ambiguous_GUID"), Guid)
                    lstSwitchID.Add(switchGuid)
                End If

                If dropArgs.ModelState.HashTable.Contains("SwitchGUID") AndAlso switchGuid = Guid.Empty Then
                    switchGuid = CType(dropArgs.ModelState.HashTable("SwitchGUID"), Guid)
                    lstSwitchID.Add(switchGuid)
                End If

                If dropArgs.ModelState.HashTable.Contains("DataTable") AndAlso switchGuid = Guid.Empty Then
                    Dim dt As DataTable = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
                    ' Without a SwitchGUID column there is no way to limit the classes by switch,
                    ' so no list is produced.
                    If dt.Columns.Contains("SwitchGUID") Then
                        If dt.Rows.Count > 0 Then
                            ' Every row with a non-null switch is added. Duplicates are not
                            ' removed, and switchGuid ends up holding the last row's value.
                            For Each row As DataRow In dt.Rows
                                If row(SetMain.Fields.SwitchGUID.ToString) IsNot DBNull.Value Then
                                    switchGuid = CType(row("SwitchGUID"), Guid)
                                    lstSwitchID.Add(switchGuid)
                                End If
                            Next
                        End If
                    Else
                        'The switch GUID is simply not available, we cannot perform the inverse lookup for COR conditions
                        Return Nothing
                    End If
                End If


                ' Only the first table of the DataSet is read. Each row must also have
                ' AuthorizationCode's ClassOfRestrictionGUID column, or the row indexer throws.
                If dropArgs.ModelState.HashTable.Contains("DataSet") AndAlso switchGuid = Guid.Empty Then
                    'both Switch GUID and COR ID are relevant on the auth code TABLE, so updating the SwitchCORGuid from SwitchGUID is an error.
                    Dim ds As DataSet = CType(dropArgs.ModelState.HashTable("DataSet"), DataSet)
                    If ds.Tables.Count > 0 Then
                        Dim dt As DataTable = ds.Tables(0)
                        If dt.Columns.Contains("SwitchGUID") Then
                            If dt.Rows.Count > 0 Then
                                For Each row As DataRow In dt.Rows
                                    If row("SwitchGUID") IsNot DBNull.Value Then
                                        switchGuid = GuidHelper.ObjectToGuid(row("SwitchGUID"))
                                        ' Switch and restriction GUIDs are collected as a pair per
                                        ' row, but later they are applied as two independent OR
                                        ' filters.
                                        corGuid = GuidHelper.ObjectToGuid(row(authCode.Fn(AuthorizationCode.Fields.ClassOfRestrictionGUID)))
                                        lstSwitchID.Add(switchGuid)
                                        lstCorGUID.Add(corGuid)
                                    End If
                                Next
                            End If
                        Else
                            'The switch GUID is simply not available, we cannot perform the inverse lookup for COR conditions
                            Return Nothing
                        End If
                    End If
                End If

                Dim tbl As New SwitchClassOfRestriction
                Dim sg As New Search.Group(Search.SearchOperator.[AND])
                ' Debug.Assert only fires in debug builds. Release builds continue to the branch
                ' below.
                Debug.Assert(lstSwitchID.Count > 0, "How is it possible that we somehow have no GUID to search against for dropdowns!")
                ' An empty list means no source supplied a switch. switchGuid was never assigned,
                ' because every assignment above also adds to the list.
                If lstSwitchID.Count = 0 Then
                    sg.AddItemToSearch(New Search.Item(tbl.Fn(SwitchClassOfRestriction.Fields.SwitchGUID), "=", switchGuid, DbType.Guid))
                Else
                    'use the search items from the list to specify a choice of switchID's
                    Dim sgSwitches As New Search.Group(Search.SearchOperator.[OR])
                    ' Example: switches A and B give (SwitchGUID = A OR SwitchGUID = B), which is
                    ' ANDed into sg.
                    For Each sw As Guid In lstSwitchID
                        sgSwitches.AddItemToSearch(New Search.SearchItem(tbl.Fn(SwitchClassOfRestriction.Fields.SwitchGUID), Search.Operative.Equal, sw, DbType.Guid))
                    Next
                    sg.AddGroupToSearch(sgSwitches)
                End If

                ' Find any COR matching the specified GUID from the NameGUID field, add them to the search
                If lstCorGUID.Count > 0 Then
                    Dim sgCORNames As New Search.Group(Search.SearchOperator.[OR])

                    For Each strAccCode As Guid In lstCorGUID
                        If strAccCode <> Guid.Empty Then sgCORNames.AddItemToSearch(New Search.SearchItem(tbl.Fn(SwitchClassOfRestriction.Fields.NameGuid), Search.Operative.Equal, strAccCode, DbType.Guid))
                    Next
                    If sgCORNames.HasItems Then sg.AddGroupToSearch(sgCORNames)
                End If

                ' Example: "SELECT [GUID], [Class_Of_Restriction] FROM
                ' Switch_Class_Of_Restriction". The column names come from the literal and the
                ' enum name, not from Fn().
                Dim fromClause As String = String.Format("SELECT [{0}], [{1}] FROM {2}", "GUID", returnCODESFN, sourceTableName)
                Dim args As New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = sg,
                                                                                 .SelectFromClause = fromClause}
                Dim dt1 As DataTable = dropArgs.FillTablePointer.Invoke(args)
                ' The renames depend on the column names selected above. Changing the select means
                ' changing these two lines as well.
                dt1.Columns("GUID").ColumnName = "ValueKEY"
                dt1.Columns(returnCODESFN).ColumnName = "DataVALUE"
                Return dt1

            End Function
        End Class
#End Region
    End Class

    ''' <summary>
    ''' Table of common class of restriction names that are not tied to a switch.
    ''' SwitchClassOfRestriction.NameGuid references its GUID.
    ''' </summary>
    Public Class ClassOfRestrictionName
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Constants"
        Public Const TblName As String = "Class_Of_Restriction_Name"
#End Region

#Region "Schema Implementation"
        ''' <summary>
        ''' Defines the meta-data repository relationships between the FNs on this table and other FNs specifically identifying 'User' actions that cause database updates. </summary>
        ''' <returns>Returns the Meta properties defined for the table fields; otherwise, an empty meta-data collection.</returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMP As New Unique.Meta.DBSchema.MetaSchemaProperties
            ' Specify fields for meta data
            oMP.ActionClass.Add("Switch")
            Return oMP
        End Function

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' If m_DbFields is nothing then it hasn't been instantiated yet.  Build the fields when the property is first needed
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' Fields as defined in Lucent documentation - January 2003
            m_DbFields.Add(New DBField(TableName, ClassOfRestrictionName.Fields.GUID.ToString, True, GetType(Guid)))
            ' Required and limited to 50 characters. It is made unique in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, ClassOfRestrictionName.Fields.Class_Of_Restriction_Name.ToString, True, GetType(String), 50, DbFieldDefault.RealZero, , , , "The common name for a class of service.  This is not switch-specific"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Both the GUID and the name are unique, so one name row is shared by every switch that
        ''' uses that name. Adding a name that already exists violates the constraint.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Make sure that the GUID has a UNIQUE constraint and also that the name is a valid unique value
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(ClassOfRestrictionName.Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Me.Fn(ClassOfRestrictionName.Fields.Class_Of_Restriction_Name))
        End Sub

        ''' <summary>
        ''' This table has no outgoing links. It is only ever the parent side, through
        ''' RelateToNameGuid.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

#End Region

#Region "Field Definitions"
        ''' <summary>
        ''' This ENUM provides a unique identifier for each column in the table.  Add new columns as additional
        ''' ENUM values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Fields
            GUID
            Class_Of_Restriction_Name
        End Enum
        <System.Runtime.CompilerServices.IndexerName("DBFieldItem")> _
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>Returns the PermName of the requested field</summary>
        ''' <param name="WhichField">Specifies which field name to return (E.G. Line_Number)</param>
        ''' <param name="IncludeTableInName">Default=False, specify = True to have the table name and a period included on the beginning of return value</param>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim w As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    'Add the Table Name and a period to the front of the field name
                    w = Me.TableName & "." & w
                End If
                Return w
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Provides common names for class of service that are not switch-specific"
            End Get
        End Property

        ''' <summary>
        ''' Indicates the appropriate level of protection for this data table
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ClassOfRestrictionName.TblName
            End Get
        End Property
        ''' <summary>
        ''' Links related tables to the GUID field of this table
        ''' </summary>
        ''' <param name="p_dsNew"></param>
        ''' <param name="p_TableToRelate">The FN for the original table having the GUID column</param>
        ''' <param name="p_NameGuidFieldToRelate">The FN for the GUID column of the original table</param>
        ''' <remarks>This relationship will cascade delete any related rows if the EFD in this table gets deleted.</remarks>
        Friend Shared Sub RelateToNameGuid(p_dsNew As DataSet, p_TableToRelate As String, p_NameGuidFieldToRelate As String, _
                                           Optional ByVal deleteRule As Data.Rule = Rule.None, Optional ByVal updateRule As Data.Rule = Rule.None)
            ' Both rules default to Rule.None. SwitchClassOfRestriction calls this with the
            ' defaults.
            Dim cName As New ClassOfRestrictionName
            ADOMod.CreateForeignKey(p_dsNew,
                                    p_TableToRelate, cName.TableName,
                                    p_NameGuidFieldToRelate, cName.Fn(ClassOfRestrictionName.Fields.GUID), _
                                    deleteRule, "", updateRule)
        End Sub
        ''' <summary>
        ''' Creates a relationship object for the GUID field of this table
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' Shows Class_Of_Restriction_Name for a GUID. Unlike the other tables, there is no
            ' custom field name override.
            Dim s As New ClassOfRestrictionName
            Dim rel As New DBField.SchemaRelationship(s, ClassOfRestrictionName.Fields.GUID.ToString,
                                                      {ClassOfRestrictionName.Fields.Class_Of_Restriction_Name.ToString})
            Return rel
        End Function
#End Region
    End Class
End Namespace
