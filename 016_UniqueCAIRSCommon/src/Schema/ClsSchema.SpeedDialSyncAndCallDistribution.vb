' Defines the table schemas for three switch-related tables: a speed dial group sync comparison
' table, a call distribution group table and a call distribution member table. Each class builds
' its field list the first time DataFields is read and keeps it in m_DbFields. Fn resolves enum
' members to column names through that list, and the constraint, index and foreign-key builders
' all go through Fn, so they depend on the list. The builders index dsNew.Tables by TableName, so
' the DataSet must already hold that table when they are called. The member table points its
' AcdGroupGUID at the group table's GUID column through RelateToAcdGroupGuid.
Imports Unique.Utilities

Namespace Schema


    Partial Public Class SwitchSpeedDialGroupDataSync
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Builds a new metadata object on every call; the only setting made is the action class
        ''' below.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Meta.DBSchema.MetaSchemaProperties
            'Add one or more action classes to the list.  Generally only one is needed
            'the Switch - marks for comparison
            MetaProps.ActionClass.Add("Switch")
            Return MetaProps
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Adds five fixed sync bookkeeping columns, then two columns for every field of the speed
        ''' dial group view: one under the view's name and a twin with the "_CAIRS" suffix, so both
        ''' values of each view field sit side by side in one row.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Assigns m_DbFields as well as returning it; the DBFields getter then stores the same
            ' collection again.
            m_DbFields = New DBFieldCollection From {
                New DBField(TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.NewGUID),
                New DBField(TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.EmptyGUID),
                New DBField(TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.Integer, p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))),
                New DBField(TableName, SwitchSyncCommonFields.Record_State.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.EmptyGuid, p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))),
                New DBField(TableName, SwitchSyncCommonFields.Status.ToString, False, GetType(String), p_fieldDefaultValue:=DbFieldDefault.EmptyGuid)}

            ' The member record is created only so its TableName can be used to rename the view's
            ' GUID column below.
            Dim rVw As New Unique.CAIRS.Common.Schema.View.SwitchSpeedDialGroupView
            Dim rRcd As New SwitchSpeedDialGroupMember
            For Each rFld As DBField In rVw.ViewFields
                Dim tmpAddedFieldName As String = rFld.NameInView
                Dim tmpAddedFieldLength As Integer = 0
                If rFld.DataType Is GetType(String) Then
                    If rFld.MaxLength > 0 Then tmpAddedFieldLength = 255
                End If


                'Change GUID to referencing it to by record name
                If tmpAddedFieldName = "GUID" Then
                    tmpAddedFieldName = rRcd.TableName & "GUID"
                End If

                ' Passes False as the third flag, where the fixed key columns pass True. It copies
                ' the view field's length, relationship, description, dropdown settings and
                ' relationship filter.
                m_DbFields.Add(New DBField(TableName, tmpAddedFieldName, False, rFld.DataType,
                                           rFld.MaxLength,
                                           p_schemaRelationship:=rFld.Relationship,
                                           p_fieldDescription:=rFld.FieldDescription,
                                           p_dropdownClass:=rFld.DropdownManager,
                                           p_customDropDown:=rFld.CustomDropDown, p_schemaRelationshipFilter:=rFld.SchemaRelateFilter))

                ' The twin carries the same metadata. A view with N fields therefore yields 5 + 2N
                ' columns; for example, 10 view fields give 25.
                m_DbFields.Add(New DBField(TableName, tmpAddedFieldName & "_CAIRS", False, rFld.DataType,
                           rFld.MaxLength,
                           p_schemaRelationship:=rFld.Relationship,
                           p_fieldDescription:=rFld.FieldDescription,
                           p_dropdownClass:=rFld.DropdownManager,
                           p_customDropDown:=rFld.CustomDropDown,
                           p_schemaRelationshipFilter:=rFld.SchemaRelateFilter))
            Next
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read builds and caches the collection, and later reads return the same
        ''' instance. Every Fn and DBFieldItem call depends on this getter.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique. SyncProjectGUID gets a non-unique index in CreateIndexes, so
            ' many rows can share one sync project.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {SwitchSyncCommonFields.GUID.ToString})
        End Sub

        ''' <summary>
        ''' Creates no foreign keys, so SyncProjectGUID is indexed but not related to another table
        ''' here.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SwitchSyncCommonFields.SyncProjectGUID)})
        End Sub

        ''' <summary>
        ''' Looks the field up by the enum member's text. The member passed must therefore match a
        ''' name added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As SwitchSyncCommonFields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName. With IncludeTableInName set it returns
        ''' "&lt;TableName&gt;.&lt;PermName&gt;", for use where several tables are joined.
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As SwitchSyncCommonFields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim p_FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    p_FieldName = Me.TableName & "." & p_FieldName
                End If
                Return p_FieldName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates without spaces or quoting. For example, SQLJoin(x, "=", "'abc'") gives
        ''' "&lt;TableName&gt;.&lt;PermName&gt;='abc'", so the caller must supply any quoting of
        ''' Value.
        ''' </summary>
        Public Function SQLJoin(WhichField As SwitchSyncCommonFields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Data for Switch Speed Dial Group Data Sync Project comparison"
            End Get
        End Property

        ''' <summary>
        ''' Returns False, while the two call distribution classes return True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Partial Public Class AutomaticCallDistributionGroup
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Meta.DBSchema.MetaSchemaProperties
            'Add one or more action classes to the list.  Generally only one is needed
            'the Switch - marks for comparison
            MetaProps.ActionClass.Add("Switch")
            Return MetaProps
        End Function

        ''' <summary>
        ''' Lists one column rename, from "ACD_Name" to the current Name field, so existing tables
        ''' can be brought to the new column name.
        ''' </summary>
        Public Overloads Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ChangeList As New List(Of Utility.ChangeSchemaItem)
            'rename acd name to name because it applies to all call distributors not just acd's
            ChangeList.Add(New Utility.ChangeSchemaItem("ACD_Name", Fields.Name.ToString, New Date(2012, 6, 19)))

            Return ChangeList
        End Function


        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Defines four columns. SwitchGUID carries a relationship to the switch-by-site view, and
        ''' Distribution_Type is a string of up to 25 characters.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection From {
                New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.NewGUID),
                New DBField(TableName, Fields.Name.ToString, True, GetType(String), 50),  'Changed the longer names from switch API to accomodate
                New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), p_schemaRelationship:=View.SwitchListBySite.GUIDRelationship(Nothing)),
                New DBField(TableName, Fields.Distribution_Type.ToString, False, GetType(String), 25)}  'changed type to string cause it should be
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

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID must be unique across all rows.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TblName), New String() {Fn(Fields.GUID)})  'include other unique constraints if applicable
            ' The composite key on Name and SwitchGUID lets the same group name appear on
            ' different switches but only once per switch. Two rows named "Sales" on one switch
            ' would violate it, while one on each of two switches would not.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TblName), New String() {Fn(Fields.Name), Fn(Fields.SwitchGUID)})  'include other unique constraints if applicable
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Uses Rule.None for both delete and update, so changes to a switch row are not
            ' cascaded to its groups.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim p_FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    p_FieldName = Me.TableName & "." & p_FieldName
                End If
                Return p_FieldName
            End Get
        End Property

        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#Region " Relate FKs "
        'Relate FKs - these allow FK definitions in other schema without a circular reference in types- too much trouble to put in separate partial defintion
        Friend Shared Sub RelateToAcdGroupGuid(p_dsNew As DataSet,
                                               p_TableToRelate As String,
                                               p_AcdGroupGUIDFieldToRelate As String,            'field in foreign key (many) table)
                                          Optional deleteRule As Data.Rule = Rule.None,
                                          Optional updateRule As Data.Rule = Rule.None)
            ' An instance is needed because TableName and Fn are instance members. Being Friend
            ' Shared, this lets other schema classes add the key without holding a group object,
            ' which avoids a type cycle.
            Dim rTbl As New AutomaticCallDistributionGroup

            ' Relates the caller's column, on the many side, to this table's GUID column using the
            ' given delete and update rules.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, rTbl.TableName, p_AcdGroupGUIDFieldToRelate, rTbl.Fn(Fields.GUID), deleteRule, "", updateRule)
        End Sub

        Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim rTbl As New AutomaticCallDistributionGroup
            ' Builds a relationship keyed on GUID with Name as the listed column.
            ' AutomaticCallDistributionMember uses it for its AcdGroupGUID field.
            Return New DBField.SchemaRelationship(rTbl, Fields.GUID.ToString, New String() {Fields.Name.ToString})
        End Function
#End Region
        ''' <summary>
        ''' Each member's text becomes the column name in GetFields and is the key Fn looks up, so
        ''' renaming a member renames the column; lookups are by name, not by position.
        ''' </summary>
        Public Enum Fields
            Name
            GUID
            SwitchGUID
            Distribution_Type
        End Enum
    End Class

    Partial Public Class AutomaticCallDistributionMember
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Meta.DBSchema.MetaSchemaProperties
            'Add one or more action classes to the list.  Generally only one is needed
            'the Switch - marks for comparison
            MetaProps.ActionClass.Add("Switch")
            Return MetaProps
        End Function

        Public Overloads Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ChangeList As New List(Of Utility.ChangeSchemaItem)
            ' Lists one column rename, from "Acd_Position" to the current Position field.
            ChangeList.Add(New Utility.ChangeSchemaItem("Acd_Position", Fields.Position.ToString, New Date(2012, 6, 19)))
            Return ChangeList
        End Function


        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Defines six columns: its own GUID, links to a directory line and a call distribution
        ''' group, a position, and two flags.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The view is used only to build the relationship filter for AcdGroupGUID.
            Dim rVwDev As New Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.NewGUID))
            m_DbFields.Add(New DBField(TableName, Fields.DirLineGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.EmptyGUID))
            ' Filters the group relationship on the configured set device view's SwitchGUID,
            ' qualified with that view's name because Fn is called with True.
            Dim rFlt As New DBField.SchemaRelationshipFilter(New String() {rVwDev.Fn(View.ConfiguredSetDevice.Fields.SwitchGUID, True)})
            ' AcdGroupGUID is bound to the group table's GUID through GUIDRelationship, with the
            ' filter above applied to it.
            m_DbFields.Add(New DBField(TableName, Fields.AcdGroupGUID.ToString, True, GetType(Guid), p_schemaRelationship:=AutomaticCallDistributionGroup.GUIDRelationship, p_schemaRelationshipFilter:=rFlt))
            ' Position has no default value; a row without a position leaves it empty.
            m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, False, GetType(Integer)))
            ' Is_Primary defaults to false, so a new member is not primary unless set.
            m_DbFields.Add(New DBField(TableName, Fields.Is_Primary.ToString, True, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.GetFalse))
            ' Whether the member is only listed in the group (018 ConfiguredSetButton's ACD member insert writes it).
            m_DbFields.Add(New DBField(TableName, Fields.IsListOnly.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the member is only listed in the group."))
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

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so the same directory line can appear more than once, in one
            ' group or in several.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})  'include other unique constraints if applicable
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Adds two foreign keys, to the group's GUID and to the directory line. Both use
            ' Rule.None, so deletes and updates on those tables are not cascaded here.
            AutomaticCallDistributionGroup.RelateToAcdGroupGuid(dsNew, Me.TableName, Fn(Fields.AcdGroupGUID), System.Data.Rule.None, System.Data.Rule.None)
            DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.DirLineGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The non-unique index on AcdGroupGUID supports finding all members of a group.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.AcdGroupGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim p_FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    p_FieldName = Me.TableName & "." & p_FieldName
                End If
                Return p_FieldName
            End Get
        End Property

        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


#Region " Relate FKs "
        'Relate FKs - these allow FK definitions in other schema without a circular reference in types- too much trouble to put in separate partial defintion
        Friend Shared Sub RelateToAcdMemberGuid(p_dsNew As DataSet,
                                               p_TableToRelate As String,
                                               p_AcdMemberGUIDFieldToRelate As String,            'field in foreign key (many) table)
                                          Optional deleteRule As Data.Rule = Rule.None,
                                          Optional updateRule As Data.Rule = Rule.None)
            ' Follows the same pattern as RelateToAcdGroupGuid: it creates an instance only to
            ' read TableName and the GUID column name.
            Dim rTbl As New AutomaticCallDistributionMember

            ' Relates the caller's column, on the many side, to this table's GUID column.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, rTbl.TableName, p_AcdMemberGUIDFieldToRelate, rTbl.Fn(Fields.GUID), deleteRule, "", updateRule)
        End Sub

#End Region
        ''' <summary>
        ''' GetFields adds only Position, GUID, DirLineGUID, AcdGroupGUID, Is_Primary and IsListOnly
        ''' as columns. Those are the members that can be passed to Fn or the default property.
        ''' </summary>
        Public Enum Fields
            Position
            GUID
            DirLineGUID
            AcdGroupGUID
            Is_Primary
            NameID
            AcdLoginID
            AutomaticCallDistributionGuid
            ACDID
            ACDGroupID
            DirectoryLineGUID
            AgentGroupNumber
            DefaultAgentGroupFlag
            IsPrimary
            AcdGuid
            NumberPlanListingGuid
            IsListOnly
            DirectoryLine
            ACDSkill
            IsDefaultInstrument
        End Enum
    End Class


End Namespace
