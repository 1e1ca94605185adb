' Describes three tables as schema classes: call pickup groups, the set buttons that belong to
' them, and a sync-comparison table built from the member columns. Each class builds its column
' list on first use through DBFields, which GetFields fills and caches. Fn, DBFieldItem and
' SQLJoin then look columns up by enum name in that list. The constraint and index methods add
' keys to a DataSet that already holds tables named by TableName. Members point at groups through
' RelateToCallPickUpGroupGuid and the group's GUIDRelationship. The sync class copies each member
' column twice, once plain and once with the sync suffix.
Imports Unique.Utilities


Namespace Schema

    Partial Public Class CallPickUpGroup
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema, IClsChangedSchema

#Region " IClsDatabaseSchema Members"
        ''' <summary>
        '''  Returns table meta data (actions, etc.)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' All three classes in this file build the same metadata: a new property set whose
            ' action class list holds only the switch action class.
            Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
            properties.ActionClass.Add(Unique.CAIRS.Common.Schema.EN_Switch.ActionClassSwitch)
            Return properties
        End Function
#End Region


#Region " IClsDataDefinition Members"
        ''' <summary>
        ''' The interface's table-or-view name is just the shared TblName, so instance callers and
        ''' shared callers get the same string.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return CallPickUpGroup.TblName
            End Get
        End Property
        Public Shared ReadOnly Property TblName() As String
            Get
                Return "CallPickUpGroup"
            End Get
        End Property
        ''' <summary>
        ''' Builds the columns in enum order, stores them in m_DbFields and also returns them. Each
        ''' column name is an enum member's name, so Fields and this list must stay in step or
        ''' DBFieldItem finds no match. The third argument is True only for GUID, SwitchGUID and
        ''' Call_Pickup_Name. The numbers after the type are maximum string lengths.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' SwitchGUID carries the SwitchListBySite view's GUID relationship, which ties each
            ' group to one switch.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), p_schemaRelationship:=View.SwitchListBySite.GUIDRelationship, p_fieldDescription:="Identifies the Switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Call_Pickup_Name.ToString, True, GetType(String), 25, p_schemaRelationship:=Nothing, p_fieldDescription:="Provides the Group Name for the selected Call Pick Up Group."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 255, p_schemaRelationship:=Nothing, p_fieldDescription:="Provides a Description for the selected Call Pick Up Group."))
            m_DbFields.Add(New DBField(TableName, Fields.Pickup_Group_Number.ToString, False, GetType(String), 25, p_fieldDescription:="Pickup group number in the switch (named by the SwitchSyncNSetDeviceList view SQL)"))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchMODIFY.ToString, False, GetType(String), 255, p_fieldDescription:="The group's value for the switch modify script (named by the client's call pickup group delete)."))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Builds the list on first access and returns the same collection after that. Fn,
        ''' DBFieldItem and the constraint methods all read through here, so none of them needs
        ''' GetFields to run first.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' dsNew must already contain a table named TableName with the Fn column names. The second
        ''' constraint makes the pair SwitchGUID plus Call_Pickup_Name unique, so a group name may
        ''' repeat across switches but not within one switch.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Call_Pickup_Name)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Hands the SwitchGUID column to the Switch schema, which sets the relationship and
            ' its rules.
            Unique.CAIRS.Common.Schema.Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' This index is non-unique because one switch holds many pickup groups.
            Dim cols() As String = {Fn(Fields.SwitchGUID)}
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), cols)
        End Sub

#End Region


#Region " IClsDataDefinition2 Members"
#Enable Warning BC42301 ' XML comment block is not well-formed.
        ''' <summary>
        ''' GetFields uses each member name verbatim as a column name, and DBFieldItem uses it as
        ''' the lookup key, so renaming a member renames the column.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Call_Pickup_Name
            Description

            Pickup_Group_Number
            ' Named by the client's FrmCallPickupGroupDetail (the field the group's delete script is looked up by); nullable, session-8 ruling.
            SwitchMODIFY
        End Enum
#End Region

        ''' <summary>
          ''' Returns DBField for requested item (By enum field type)
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks up the field by the enum member's name in the cached collection. An enum
                ' member that GetFields never added has no matching field.
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        '''  Returns Schema Field Name for passed Field type
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName">adds "TableName." in front of the fieldname</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Me(WhichField) calls the default DBFieldItem property, so the result is that
                ' field's PermName. With IncludeTableInName, Fields.SwitchGUID yields
                ' "CallPickUpGroup." followed by its PermName.
                Dim res As String = Me(WhichField).PermName
                If IncludeTableInName Then res = TableName + "." + res
                Return res
            End Get
        End Property
        ''' <summary>
        '''  Joins specified Field with passed value.  Returns String  
        '''  Example:  UserName + =  + "'Admin'"
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator">Only support "value" operator now: = or <> etc.. more later (between)</param>
        ''' <param name="Value">Value to use with operator</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Joins the table-qualified column, the operator and the value with no spaces and no
            ' quoting. For example, Description with "=" and "'x'" gives "CallPickUpGroup." +
            ' PermName + "='x'". The caller supplies any quotes or spacing.
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Child schemas such as CallPickUpGroupMember call this to add a foreign key from their
        ''' column to this table's GUID. A temporary instance supplies the table name and the GUID
        ''' column name. Both rules default to Rule.None unless the caller passes others.
        ''' </summary>
        Friend Shared Sub RelateToCallPickUpGroupGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String _
                                                      , ByVal p_IntercomGroupGUIDFieldToRelate As String _
                                                      , Optional ByVal deleteRule As Rule = Rule.None _
                                                      , Optional ByVal updateRule As Rule = Rule.None)
            Dim tbl As New CallPickUpGroup

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName _
                                    , p_IntercomGroupGUIDFieldToRelate, tbl.Fn(Fields.GUID), deleteRule:=deleteRule, updateRule:=updateRule)
        End Sub

        ''' <summary>
        ''' Describes how another table's column points at a group: matched on GUID and shown
        ''' through Call_Pickup_Name and Description. CallPickUpGroupMember uses it for its
        ''' CallPickUpGroupGUID column.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim schTable As New CallPickUpGroup
            Dim relate As New DBField.SchemaRelationship(schTable, Fields.GUID.ToString _
                                                         , {Fields.Call_Pickup_Name.ToString _
                                                          , Fields.Description.ToString _
                                                         })
            ' A caption passed by the caller replaces the translated field name; otherwise the
            ' fixed "Call Pickup Name" caption is used.
            If p_customFieldName <> String.Empty Then
                relate.CustomTranslatedFieldName = p_customFieldName
            Else
                relate.CustomTranslatedFieldName = "Call Pickup Name"
            End If
            Return relate
        End Function

        ''' <summary>
        '''  Used by advanced reports to display a user configurable list of tables 
        '''  to use when constructing ad-hoc reports
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        '''  Used by advanced reports to display a user friendly description of the table
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch and provides the Group Name and Description."
            End Get
        End Property

        ''' <summary>
        ''' Returns exactly one change entry for IClsChangedSchema: the site GUID field name paired
        ''' with a fixed date.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim results = New List(Of Utility.ChangeSchemaItem)
            results.AddRange({
                            New Utility.ChangeSchemaItem(SiteItemDefinitions.SiteGuidFieldName, New Date(2018, 2, 16)) _
                          })
            Return results
        End Function

    End Class

    Partial Public Class CallPickUpGroupMember
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition


#Region " IClsDatabaseSchema Members"
        ''' <summary>
        '''  Returns table meta data (actions, etc.)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
            properties.ActionClass.Add(Unique.CAIRS.Common.Schema.EN_Switch.ActionClassSwitch)
            Return properties
        End Function
#End Region


#Region " IClsDataDefinition Members"
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return CallPickUpGroupMember.TblName
            End Get
        End Property
        Public Shared ReadOnly Property TblName() As String
            Get
                Return "CallPickUpGroupMember"
            End Get
        End Property

        ''' <summary>
        ''' Dropdown manager for a member's SetButtonGUID column. The constructor flags it as having
        ''' a custom dropdown, and CustomDropdown supplies the rows.
        ''' </summary>
        Private Class SetButtonDirNumDropDownManger
            Inherits DBField.DropdownManagerClass
            Public Sub New()
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            '''  Write custom dropdown and return values
            ''' </summary>
            ''' <param name="dropArgs"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
                Dim tblToSearch As String
                Dim tblDesc As String
                Dim tblValue As String
                Dim tblWhere As String

                Dim colName As String = dropArgs.DataColumnForDropdown.ColumnName
                ' Only the SetButtonGUID column is handled. Any other column returns Nothing
                ' before the four table variables are used.
                Select Case colName
                    Case CallPickUpGroupMember.Fields.SetButtonGUID.ToString
                        tblToSearch = View.DirectoryNumberAssigned.ViewNameShared
                        tblValue = DirectoryLine.Fields.SetButtonGUID.ToString
                        tblDesc = NumberPlanListing.Fields.Directory_Number.ToString
                        ' Keeps only rows whose PrimaryDirectoryLineListingGUID is null, using the
                        ' DirectoryLine field name.
                        tblWhere = String.Format(" WHERE ({0} IS NULL)", DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString)

                    Case Else
                        ' Don't handle other fields.
                        Return Nothing
                End Select

                ' For SetButtonGUID, this selects distinct pairs of the DirectoryLine set button
                ' column and the NumberPlanListing directory number column from the
                ' DirectoryNumberAssigned view. The null filter from above is appended.
                Dim sql As String = String.Format("SELECT DISTINCT [{0}], [{1}] FROM {2}", tblValue, tblDesc, tblToSearch)
                If tblWhere <> "" Then sql += tblWhere
                Dim fillArgs As New DBField.DropdownManagerClass.FillTableArgs With {.SelectFromClause = sql}
                ' FillTablePointer runs the query. The two result columns are then renamed to
                ' ValueKEY and DataVALUE, the key/value pair the dropdown table returns.
                Dim tbl As DataTable = dropArgs.FillTablePointer(fillArgs)
                tbl.Columns(tblValue).ColumnName = "ValueKEY"
                tbl.Columns(tblDesc).ColumnName = "DataVALUE"
                Return tbl
            End Function
        End Class

        ''' <summary>
        ''' Follows the group's GetFields pattern: builds the member columns in enum order, caches
        ''' them in m_DbFields and returns them.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            Dim tblConfiguredSetDevice As New Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice


            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

            ' The group lookup gets a relationship filter that names the ConfiguredSetDevice
            ' view's SwitchGUID, qualified with its table name.
            Dim SRF As New DBField.SchemaRelationshipFilter({tblConfiguredSetDevice.Fn(tblConfiguredSetDevice.Fields.SwitchGUID, True)})
            Dim fld As New DBField(TableName, Fields.CallPickUpGroupGUID.ToString, True, GetType(Guid), p_schemaRelationship:=CallPickUpGroup.GUIDRelationship, p_fieldDescription:="Identifies  the Call Pick Up Group.", p_schemaRelationshipFilter:=SRF)
            m_DbFields.Add(fld)
            ' SetButtonGUID relates through the DirectoryNumberAssigned view's set button
            ' relationship rather than a plain GUID column.
            m_DbFields.Add(New DBField(TableName, Fields.SetButtonGUID.ToString, True, GetType(Guid), p_schemaRelationship:=View.DirectoryNumberAssigned.SetButtonGUIDRelationship, p_fieldDescription:="Provides the Telephone Number for the selected Call Pick Up Group Member."))
            m_DbFields.Add(New DBField(TableName, Fields.CPU_Options.ToString, False, GetType(String), 200, p_fieldDescription:="Provides options associted to the CPU"))
            m_DbFields.Add(New DBField(TableName, Fields.Pattern.ToString, False, GetType(String), 50, p_fieldDescription:="Number pattern of the member (018 CallPickUpGroupMember sorts members by it)"))
            ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
            m_DbFields.Add(New DBField(TableName, Fields.Name1.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Name1 of the call pick-up group member (named by the client's set management)."))
            m_DbFields.Add(New DBField(TableName, Fields.PickupNumber.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Pickup Number of the call pick-up group member (named by the client's set management)."))
            Return m_DbFields

        End Function
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' A set button may appear in a given group only once, though it may belong to several
            ' groups.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.CallPickUpGroupGUID), Fn(Fields.SetButtonGUID)})
        End Sub


        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Neither call passes rules, so both foreign keys use the callee's defaults; for the
            ' group key that is Rule.None on delete and update.
            CallPickUpGroup.RelateToCallPickUpGroupGuid(dsNew, TableName, Fn(Fields.CallPickUpGroupGUID))
            SetButton.RelateToSetButtonGuid(dsNew, TableName, Fn(Fields.SetButtonGUID))
        End Sub

        ''' <summary>
        ''' No secondary indexes are created for member rows.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

#End Region


#Region " IClsDataDefinition2 Members"
#Enable Warning BC42301 ' XML comment block is not well-formed.
        ''' <summary>
        ''' The same naming rule holds here. CallPickUpGroupDataSync also copies every column listed
        ''' here into its own table.
        ''' </summary>
        Public Enum Fields
            GUID
            CallPickUpGroupGUID
            SetButtonGUID
            CPU_Options
            Pattern
            ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
            Name1
            PickupNumber
        End Enum

#End Region

        ''' <summary>
        '''   Returns DBField for requested item (By enum field type)
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        '''  Returns Schema Field Name for passed Field type
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="IncludeTableInName">adds "TableName." in front of the fieldname</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim res As String = Me(WhichField).PermName
                If IncludeTableInName Then res = TableName + "." + res
                Return res
            End Get
        End Property
        ''' <summary>
        '''  Joins specified Field with passed value.  Returns String  
        '''  Example:  UserName + =  + "'Admin'"
        ''' </summary>
        ''' <param name="WhichField"></param>
        ''' <param name="Operator">Only support "value" operator now: = or <> etc.. more later (between)</param>
        ''' <param name="Value">Value to use with operator</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) + [Operator] + Value
        End Function

        ''' <summary>
        ''' Builds a foreign key from the caller's column to this member table's GUID, in the same
        ''' way as the group's RelateToCallPickUpGroupGuid. Note the different capitalization of
        ''' Pickup and the different class.
        ''' </summary>
        Friend Shared Sub RelateToCallPickupGroupGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String _
                                                      , ByVal p_IntercomGroupGUIDFieldToRelate As String _
                                                      , Optional ByVal deleteRule As Rule = Rule.None _
                                                      , Optional ByVal updateRule As Rule = Rule.None)
            Dim tbl As New CallPickUpGroupMember

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName _
                                    , p_IntercomGroupGUIDFieldToRelate, tbl.Fn(Fields.GUID), deleteRule:=deleteRule, updateRule:=updateRule)
        End Sub

        ''' <summary>
        '''  Used by advanced reports to display a user configurable list of tables 
        '''  to use when constructing ad-hoc reports
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Returns False, unlike the group table, which returns True.
                Return False
            End Get
        End Property
        ''' <summary>
        '''  Used by advanced reports to display a user friendly description of the table
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Call Pickup Group and provides the Telephone Number for the Group. Also provides a Description."
            End Get
        End Property
    End Class

    Partial Public Class CallPickUpGroupDataSync
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema

#Region " IClsDatabaseSchema Members"
        ''' <summary>
        '''  Returns table meta data (actions, etc.)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
            properties.ActionClass.Add(Unique.CAIRS.Common.Schema.EN_Switch.ActionClassSwitch)
            Return properties
        End Function
#End Region


#Region " IClsDataDefinition Members"
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return CallPickUpGroupDataSync.TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds the sync-comparison columns: four common sync columns plus Status first, then two
        ''' copies of each CallPickUpGroupMember column.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(Guid)))

            ' Processing_State and Record_State are stored as Byte. Their dropdowns are generated
            ' from the SyncRecordProcessingState and SwitchSyncRecordState enums.
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(Byte), p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Record_State.ToString, True, GetType(Byte), p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
            m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Status.ToString, False, GetType(String)))

            ' A new member schema is created on each build, and reading its DBFields builds its
            ' list. Columns added to the member table therefore appear here with no change to this
            ' method.
            Dim groupMember As New CallPickUpGroupMember
            For Each fieldItem In groupMember.DBFields
                Dim viewName As String = fieldItem.NameInView
                ' The member's own GUID would collide with this table's GUID column added above,
                ' so it becomes CallPickUpGroupMemberGUID. Every other member column keeps its
                ' NameInView.
                If viewName = "GUID" Then viewName = groupMember.TableName & "GUID"
                ' The plain copy keeps the member's type, length, relationship, description,
                ' dropdown manager, custom dropdown and filter. It passes False as the third
                ' argument even where the member passes True, and uses DbFieldDefault.Ignore.
                m_DbFields.Add(New DBField(TableName, viewName, False, fieldItem.DataType, fieldItem.MaxLength, DbFieldDefault.Ignore _
                                           , fieldItem.Relationship, p_fieldDescription:=fieldItem.FieldDescription, p_dropdownClass:=fieldItem.DropdownManager _
                                           , p_customDropDown:=fieldItem.CustomDropDown, p_schemaRelationshipFilter:=fieldItem.SchemaRelateFilter))
                ' The second copy appends SuffixForCaColumn to the same name and keeps identical
                ' settings; Pattern becomes Pattern plus the suffix. With seven member columns,
                ' the table ends with 5 + 14 = 19 columns.
                m_DbFields.Add(New DBField(TableName, viewName + Unique.CAIRS.Common.SwitchSyncProjectSpecs.SuffixForCaColumn, False, fieldItem.DataType, fieldItem.MaxLength, DbFieldDefault.Ignore _
                           , fieldItem.Relationship, p_fieldDescription:=fieldItem.FieldDescription, p_dropdownClass:=fieldItem.DropdownManager _
                           , p_customDropDown:=fieldItem.CustomDropDown, p_schemaRelationshipFilter:=fieldItem.SchemaRelateFilter))
            Next

            Return m_DbFields

        End Function
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only the row GUID is unique, so the same member GUID may appear in many sync rows.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {SwitchSyncCommonFields.GUID.ToString})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'Base foreign keys in SwitchSyncProjectFiles.SwitchSyncProjectSchema class
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' This index is non-unique because one sync project owns many rows.
            Dim cols = {Fn(SwitchSyncCommonFields.SyncProjectGUID)}
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), cols)
        End Sub

#End Region


#Region " IClsDataDefinition2 Members"
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Fn, DBFieldItem and SQLJoin here take SwitchSyncCommonFields, so only the common sync
        ''' columns are reachable through them. Mirrored member columns must be found by their
        ''' string names.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim res As String = Me(WhichField).PermName
                If IncludeTableInName Then res = TableName + "." + res
                Return res
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) + [Operator] + Value
        End Function
#End Region
        ''' <summary>
        '''  Used by advanced reports to display a user friendly description of the table
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Description() As String
            Get
                Return "Data for Call Pick Up Group Data Sync Project comparison"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
