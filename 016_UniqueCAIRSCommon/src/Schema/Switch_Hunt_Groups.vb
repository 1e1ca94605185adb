' Defines the hunt group table and its member table for a switch, with lazy column lists, unique
' constraints, foreign keys and indexes. SwitchHuntGroup exposes two shared helpers,
' RelateToHuntGroupGuid and GUIDRelationship, which SwitchHuntGroupMember uses to point its
' DirectoryHuntGroupGUID column at a hunt group GUID. For that reason the hunt group table must be
' in the DataSet before member foreign keys are built. Constraints, foreign keys and indexes are
' added by separate calls that all read column names through Fn, which first builds the field
' list. Member rows follow a changed hunt group key through a cascading update rule, but deleting
' a group does not cascade.
Option Strict Off
Option Explicit On

Imports Unique.Utilities
Imports Unique.CairsModTS

Namespace Schema
Partial Public Class SwitchHuntGroup : Implements IClsDatabaseSchema, IClsDataDefinition
    ''' <summary>
    ''' Member names are the column keys: GetFields adds each column under Fields.X.ToString and
    ''' DBFieldItem looks it up by the same string.
    ''' </summary>
    Public Enum Fields
        GUID
        Pilot_Member
        SwitchGUID
        Hunt_Group_Name
        Hunt_Group_Type
        Description
        CXGroup
        Ring_Type
        DirectoryLineGUID
        DirectoryUidGUID
        HuntGroupNumber
        Imported
        InSync
        PilotDirHuntGroupMemberGUID
        PrimaryDirectoryLineGUID
        ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
        ForwardNoAnswerDelay
        ForwardNoAnswerPilot
        MLHGExtension
        OfficeHuntGroupPilot
        SwitchHuntGroupFastName
        SwitchPilotNumber
    End Enum

    ''' <summary>
    ''' A new MetaSchemaProperties is returned on every call, so edits by one caller do not carry
    ''' over.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As Meta.DBSchema.MetaSchemaProperties
        props = New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")
        Return props
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Fills m_DbFields in enum order; DBFields calls this only while m_DbFields is Nothing, so
    ''' each instance builds its list once.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection


        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

        ' No relationship object is attached to Pilot_Member here, yet CreateForeignKeyConstraints
        ' relates it to DirectoryLine and CreateTableConstraints makes it unique, so one directory
        ' entry can be the pilot of at most one hunt group.
        m_DbFields.Add(New DBField(TableName, Fields.Pilot_Member.ToString, True, GetType(Guid), , DbFieldDefault.Blank, p_fieldDescription:="Identifies the Pilot Member."))

        ' This column uses Switch.SwitchGUIDRelationship(), not the
        ' Switch.GUIDRelationship(Nothing) call the line-index tables use.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.Blank, Switch.SwitchGUIDRelationship(), p_fieldDescription:="Identifies the Switch."))

        ' Capped at 35 characters, and unique only in combination with SwitchGUID.
        m_DbFields.Add(New DBField(TableName, Fields.Hunt_Group_Name.ToString, True, GetType(String), 35, DbFieldDefault.Blank, p_fieldDescription:="Provides the Hunt Group Name for the selected Hunt Group."))

        m_DbFields.Add(New DBField(TableName, Fields.Hunt_Group_Type.ToString, False, GetType(String), 35, DbFieldDefault.Blank, p_fieldDescription:="Provides the group type for the selected Hunt Group."))

        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , DbFieldDefault.Blank, p_fieldDescription:="Provides a description for the selected Switch Hunt Group."))

        m_DbFields.Add(New DBField(TableName, Fields.CXGroup.ToString, False, GetType(String), 15, DbFieldDefault.Blank, p_fieldDescription:="Provides information regarding the CX Group."))

        m_DbFields.Add(New DBField(TableName, Fields.Ring_Type.ToString, False, GetType(String), 35, DbFieldDefault.Blank, p_fieldDescription:="Provides information regarding the Ring Type."))
        ' These columns carry no default and no relationship object, and
        ' CreateForeignKeyConstraints relates none of DirectoryLineGUID, DirectoryUidGUID,
        ' PilotDirHuntGroupMemberGUID or PrimaryDirectoryLineGUID to another table.
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryLineGUID.ToString, False, GetType(Guid), , , , , , "The directory line of the hunt group."))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryUidGUID.ToString, False, GetType(Guid), , , , , , "The directory UID of the hunt group."))
        m_DbFields.Add(New DBField(TableName, Fields.HuntGroupNumber.ToString, False, GetType(String), 40, , , , , "The number of the hunt group."))
        m_DbFields.Add(New DBField(TableName, Fields.Imported.ToString, False, GetType(Boolean), , , , , , "Whether the hunt group was imported from the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.InSync.ToString, False, GetType(Boolean), , , , , , "Whether the hunt group is in sync with the switch."))
        m_DbFields.Add(New DBField(TableName, Fields.PilotDirHuntGroupMemberGUID.ToString, False, GetType(Guid), , , , , , "The pilot member of the hunt group."))
        m_DbFields.Add(New DBField(TableName, Fields.PrimaryDirectoryLineGUID.ToString, False, GetType(Guid), , , , , , "The primary directory line of the hunt group."))

        ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.ForwardNoAnswerDelay.ToString, False, GetType(Int16), p_fieldDescription:="The Forward No Answer Delay of the switch hunt group (named by the client's set management)."))
        ' ForwardNoAnswerDelay above is Int16 with no length, while the string columns from here
        ' on are capped by p_maxLength at 40, or 50 for the fast name.
        m_DbFields.Add(New DBField(TableName, Fields.ForwardNoAnswerPilot.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Forward No Answer Pilot of the switch hunt group (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.MLHGExtension.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The MLHGExtension of the switch hunt group (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.OfficeHuntGroupPilot.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Office Hunt Group Pilot of the switch hunt group (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchHuntGroupFastName.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Switch Hunt Group Fast Name of the switch hunt group (named by the client's set management)."))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchPilotNumber.ToString, False, GetType(String), p_maxLength:=40, p_fieldDescription:="The Switch Pilot Number of the switch hunt group (named by the client's set management)."))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Three unique rules: GUID alone; SwitchGUID with Hunt_Group_Name, so two groups named
        ' "Sales" on one switch clash while one "Sales" on each of two switches does not; and
        ' Pilot_Member alone.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Hunt_Group_Name)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Pilot_Member)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both parents use Rule.None for delete and update, so neither a switch nor a directory
        ' line change is carried into hunt group rows.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.Pilot_Member), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' SwitchGUID gets its own non-unique index in addition to leading the composite unique
        ' constraint above.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    ''' <summary>
    ''' Example: Fn(Fields.Hunt_Group_Name, True) returns TableName, a dot, then that field's
    ''' PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Operator and Value are appended unchanged, so spaces and quoting are the caller's job.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Builds a throwaway SwitchHuntGroup only to read TableName and the GUID column name, then has
    ''' ADOMod create a foreign key from the caller's column to this table's GUID; both rules
    ''' default to Rule.None unless the caller passes others.
    ''' </summary>
    Friend Shared Sub RelateToHuntGroupGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_DirectoryHuntGroupGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = Rule.None, Optional ByVal updateRule As System.Data.Rule = Rule.None)
        Dim oInst As New SwitchHuntGroup
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oInst.TableName, p_DirectoryHuntGroupGUIDFieldToRelate, oInst.Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub

    ''' <summary>
    ''' The relationship uses GUID as the key and lists Hunt_Group_Name as its only extra column;
    ''' SwitchHuntGroupMember attaches it to DirectoryHuntGroupGUID.
    ''' </summary>
    Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim oInst As New SwitchHuntGroup
        Return New DBField.SchemaRelationship(oInst, Fields.GUID.ToString, New String() {Fields.Hunt_Group_Name.ToString})
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            ' Returned text is shown as is; it is a fixed string, not built from the field list.
            Return "Identifies the Pilot Memeber and the Switch.  Provides the Hunt Group Name and Description, and provides information regardingthe CX Group."
        End Get
    End Property

End Class

Partial Public Class SwitchHuntGroupMember : Implements IClsDatabaseSchema, IClsDataDefinition
    ''' <summary>
    ''' DirectoryHuntGroupGUID with Member forms the unique pair enforced in CreateTableConstraints.
    ''' </summary>
    Public Enum Fields
        GUID
        DirectoryHuntGroupGUID
        Member
        Position
        DirectoryLineGUID
        DirectoryUIDGUID
        ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
        SetButtonGUID
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As Meta.DBSchema.MetaSchemaProperties
        props = New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")
        Return props
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Same build-once pattern as SwitchHuntGroup; building this list also builds SwitchHuntGroup's
    ''' relationship object and reads a SetMain column name.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))


        ' A SetMain instance is made only to ask for its SwitchGUID column name with table
        ' qualification; that single name is the filter list on the hunt group relationship below.
        Dim oHunt As New SetMain
        Dim oJoin As New DBField.SchemaRelationshipFilter(Nothing, New String() {oHunt.Fn(SetMain.Fields.SwitchGUID, True)})

        m_DbFields.Add(New DBField(TableName, Fields.DirectoryHuntGroupGUID.ToString, True, GetType(Guid), , DbFieldDefault.Blank, SwitchHuntGroup.GUIDRelationship, p_fieldDescription:="Identifies the Switch Hunt Group.", p_schemaRelationshipFilter:=oJoin))

        m_DbFields.Add(New DBField(TableName, Fields.Member.ToString, True, GetType(Guid), , DbFieldDefault.Blank, p_fieldDescription:="Identifies the Member for the selected Hunt Group Member."))

        ' Position has no unique rule, so two members of one group can share a position as far as
        ' the DataSet constraints go.
        m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(Integer), , DbFieldDefault.Blank, p_fieldDescription:="Provides the Position of the selected Hunt Group Member."))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryLineGUID.ToString, False, GetType(Guid), , , , , , "The directory line of the member."))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryUIDGUID.ToString, False, GetType(Guid), , , , , , "The directory UID of the member."))
        ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.SetButtonGUID.ToString, False, GetType(Guid), p_fieldDescription:="The Set Button GUID of the switch hunt group member (named by the client's set management)."))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        ' Example: the same directory line added twice to one hunt group clashes, while adding it
        ' to two different hunt groups does not.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.DirectoryHuntGroupGUID), Fn(Fields.Member)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' deleteRule is left at its Rule.None default and updateRule is Cascade, so a changed hunt
        ' group GUID is rewritten into its member rows, but deleting a hunt group leaves them in
        ' place.
        SwitchHuntGroup.RelateToHuntGroupGuid(dsNew, TableName, Fn(Fields.DirectoryHuntGroupGUID), , Rule.Cascade)
        DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.Member), Rule.None, Rule.None)
    End Sub
    ''' <summary>
    ''' No index is added for this table; the unique pair above is its only multi-column rule.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the field's PermName, prefixed with TableName and a dot when
            ' IncludeTableInName is True.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Left side is always table-qualified; Operator and Value are joined without added spaces
        ' or quoting.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Identifies the Switch Hunt Group and the Member.  Provides the Position of the selected Humt Group."
        End Get
    End Property

End Class
End Namespace
