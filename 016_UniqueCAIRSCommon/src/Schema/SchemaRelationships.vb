Imports System.Data
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Interfaces

Namespace Schema
''' <summary>
''' Schema for the table that links a profile to a switch, with one row per profile and switch pair.
''' That pair is also the parent key for ProfileSwitchScriptAssociation, whose foreign key passes
''' Cascade, so removing a row here removes that profile's script rows on the switch.
''' </summary>
Public Class ProfileSwitchAssociation
    Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema, Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema
    ''' <summary>
    ''' Every constraint call looks up dsNew.Tables by this name, so the table must already be in
    ''' the DataSet under exactly this name.
    ''' </summary>
    Private Const TblName As String = "Profile_Switch_Associations"

    Private m_DbFields As DBFieldCollection     '// This Private Variable maintains the collection of Field RO objects.

#Region "Enumeration Fields"
    ''' <summary>
    ''' The member names are the field keys. GetFields registers each column under
    ''' Fields.X.ToString() and DBFieldItem looks it up the same way, so renaming a member renames
    ''' the field it stands for.
    ''' </summary>
    Public Enum Fields
        GUID
        ProfileGUID
        SwitchGUID
        Grant_SMA_Permission
    End Enum
#End Region

#Region "IClsDatabaseSchema Implementation"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim TableDef As New Meta.DBSchema.MetaSchemaProperties

        TableDef.ActionClass.Add("Users")
        TableDef.ActionClass.Add("Switch")

        Return TableDef
    End Function

    '// Properties Unique to IClsDataBaseSchema
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.TableName, Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built on first read and kept, so later reads return the same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, which need not equal the enum member name. With
    ''' IncludeTableInName the table name goes in front: Fn(Fields.SwitchGUID, True) gives
    ''' "Profile_Switch_Associations." followed by that PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRetVal As String

            strRetVal = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then strRetVal = TableName & "." & strRetVal
            Return strRetVal
        End Get
    End Property

    ''' <summary>
    ''' Value is appended after Operator unchanged, so it must already be a column name or a literal in
    ''' SQL form. The left side is always table-qualified.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        '// The optional Value field is placed here solely to match the formats of the SQLJoin definitions that exist in other files.  These maybe fixed up later.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Assigns m_DbFields as well as returning it, so calling this again replaces the cached
    ''' collection with a new one.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        ' Only GUID is left for the database to fill (DBProvides); the other columns are NoInit.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.DBProvides))
        ' This only attaches relationship metadata to the field; the enforced constraint is built
        ' in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, Profile.GUIDRelationship))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, Switch.SwitchGUIDRelationship, , , "Identifies the Switch for the Profile Switch Association."))
        m_DbFields.Add(New DBField(TableName, Fields.Grant_SMA_Permission.ToString(), True, GetType(System.Boolean), 0, DbFieldDefault.NoInit, , , , "Allows Grant SMA Permission for Profile Switch Association."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Both relations pass Cascade for delete and update, so deleting or rekeying a parent row
    ''' carries through to the rows here. Both parent tables must be in dsNew.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        '// Create Foreign Key Relationship from this and other schemas to this one.
        Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '// Create Unique Contstraint on this table.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' A profile can be associated with a given switch only once; adding the same pair twice
        ' breaks this constraint. This pair is also the parent key used by
        ' RelateToProfileGUIDAndSwitch.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ProfileGUID), Fn(Fields.SwitchGUID)})

        '// If relationship is from another schema to this schema requires that schema to be loaded into the dataset.
        '// Therefore, the relationship must be created in the loading code of that class.
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '// Default Sort Ascending..., use DataColumn.BuildInDescending or NOT statement for Sort Descending.
    End Sub
#End Region

    '// Classes Foreign Key Relationship Helper Routines External to this file.
    Friend Shared Sub RelateToProfileGUIDAndSwitch(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_ProfileGUIDFieldToRelate As String, ByVal p_SwitchFieldToRelate As String, _
                                                   Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.Cascade, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.Cascade)
        ' This instance is created only to read the table name and the field PermNames for the
        ' parent side.
        Dim objThisSchema As ProfileSwitchAssociation = New ProfileSwitchAssociation
        ' The two arrays are matched by position: the child's profile column pairs with
        ' ProfileGUID and its switch column with SwitchGUID. Child rows can only hold a profile
        ' and switch pair that exists here, and the default Cascade rules delete or rekey them
        ' with it.
        Call ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, objThisSchema.TableName, New String() {p_ProfileGUIDFieldToRelate,
                                                 p_SwitchFieldToRelate}, New String() {objThisSchema.Fn(Fields.ProfileGUID), objThisSchema.Fn(Fields.SwitchGUID)}, DeleteRule, "", UpdateRule)
    End Sub


    '// Classes Foreign Key Relationship Helper Routines External to this file.
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        '// Returns Information describing how this Schema may be related externally.
        Dim objThisSchema As ProfileSwitchAssociation = New ProfileSwitchAssociation

        ' Names SwitchGUID as the related field and ProfileGUID as the extra field.
        ' ProfileSwitchScriptAssociation attaches this to its ProfileGUID column.
        Return New DBField.SchemaRelationship(objThisSchema, Fields.SwitchGUID.ToString(), New String() {Fields.ProfileGUID.ToString()})
    End Function

#Region "Schema Interface Implementation"
    Public ReadOnly Property ProfileGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.ProfileGuidFieldName
        Get
            '// Provides Profile Field Name (Not Relationship Field Name)
            Return Fields.ProfileGUID.ToString
        End Get
    End Property

    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.RecordGuidFieldName, Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema.RecordGuidFieldName
        Get
            '// Provides Switch Field Name (Not Relationship Field Name)
            Return Fields.SwitchGUID.ToString
        End Get
    End Property

    ''' <summary>
    ''' Both interfaces declare RecordGuidFieldName, and a class cannot expose two public members
    ''' under that name. This one is therefore Private under another name and reachable only through
    ''' IClsSwitchAssociationSchema. Each interface's record field is the other side of the link:
    ''' the switch for the profile view, the profile for the switch view.
    ''' </summary>
    Private ReadOnly Property SwitchRecordGuidFieldName As String
        Get
            '// Provides Profile Field Name (Not Relationship Field Name)
            Return Fields.ProfileGUID.ToString
        End Get
    End Property

    Public ReadOnly Property SwitchGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema.SwitchGuidFieldName
        Get
            '// Provides Switch Field Name
            Return Fields.SwitchGUID.ToString
        End Get
    End Property

#End Region

#Region "IClsDataDefinition"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            '// Set to True If Not Hidden.
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Establishes an Association between Profile and the Switch.  Also provides permission to Log-In to the SMA Switch."
        End Get
    End Property
#End Region

End Class

''' <summary>
''' Schema for the table that links a profile to a switch script on a given switch. A row can only
''' exist for a profile and switch pair already in Profile_Switch_Associations.
''' </summary>
Public Class ProfileSwitchScriptAssociation
    Implements IClsDatabaseSchema, IClsDataDefinition
    Private Const TblName As String = "Profile_Switch_Script_Association"

    Private m_DbFields As DBFieldCollection     '// This Private Variable maintains the collection of Field RO objects.

#Region "Enumeration Fields"
    Public Enum Fields
        GUID
        ProfileGUID
        SwitchGUID
        ScriptGUID
    End Enum
#End Region

#Region "IClsDatabaseSchema Implementation"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim TableDef As New Meta.DBSchema.MetaSchemaProperties

        TableDef.ActionClass.Add("Users")
        TableDef.ActionClass.Add("Switch")

        Return TableDef
    End Function

    '// Properties Unique to IClsDataBaseSchema
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRetVal As String

            strRetVal = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then strRetVal = TableName & "." & strRetVal
            Return strRetVal
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        '// The optional Value field is placed here solely to match the formats of the SQLJoin definitions that exist in other files.  These maybe fixed up later.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.DBProvides))
        ' SwitchGUID gets no relationship of its own. It is constrained only together with
        ' ProfileGUID in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, ProfileSwitchAssociation.GUIDRelationship))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, , , , "Identifies the Switch for the Profile Switch Script Association."))
        m_DbFields.Add(New DBField(TableName, Fields.ScriptGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, , , , "Identifies the Script for the Profile Switch Script Association."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Deleting the profile switch association, or the script, deletes the matching rows here.
    ''' ProfileSwitchAssociation and the script table must already be in dsNew.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        '// Create Foreign Key Relationship from this and other schemas to this one.
        ProfileSwitchAssociation.RelateToProfileGUIDAndSwitch(dsNew, TableName, Fn(Fields.ProfileGUID), Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(Fields.ScriptGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '// Create Unique Contstraint on this table.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' One row per profile, switch and script triple. The same script may still be linked to
        ' one profile on several switches.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ProfileGUID), Fn(Fields.SwitchGUID), Fn(Fields.ScriptGUID)})

        '// If relationship is from another schema to this schema requires that schema to be loaded into the dataset.
        '// Therefore, the relationship must be created in the loading code of that class.
    End Sub

    ''' <summary>
    ''' Each index covers the columns of one foreign key from CreateForeignKeyConstraints: the
    ''' profile and switch pair, and the script.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '// Default Sort Ascending..., use DataColumn.BuildInDescending or NOT statement for Sort Descending.
        Call ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ProfileGUID), Fn(Fields.SwitchGUID)})
        Call ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ScriptGUID)})
    End Sub
#End Region

#Region "IClsDataDefinition"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            '// Set to True If Not Hidden.
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Establishes an Association between Profile and the Switch Script."
        End Get
    End Property
#End Region

End Class

''' <summary>
''' Schema for the table that links a profile to each work center, with one row per pair.
''' </summary>
Public Class ProfileWorkCenterAssociation
    Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema, Unique.CAIRS.Common.Schema.Interfaces.IClsWorkCenterAssociationSchema
    Private Const TblName As String = "Profile_Work_Center_Association"

    Private m_DbFields As DBFieldCollection     '// This Private Variable maintains the collection of Field RO objects.

#Region "Enumeration Fields"
    Public Enum Fields
        GUID
        ProfileGUID
        WorkCenterGUID
    End Enum
#End Region

#Region "IClsDatabaseSchema Implementation"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim TableDef As New Meta.DBSchema.MetaSchemaProperties

        TableDef.ActionClass.Add("Users")

        Return TableDef
    End Function

    '// Properties Unique to IClsDataBaseSchema
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.TableName, Unique.CAIRS.Common.Schema.Interfaces.IClsWorkCenterAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRetVal As String

            strRetVal = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then strRetVal = TableName & "." & strRetVal
            Return strRetVal
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        '// The optional Value field is placed here solely to match the formats of the SQLJoin definitions that exist in other files.  These maybe fixed up later.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.DBProvides))
        m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, Profile.GUIDRelationship))
        m_DbFields.Add(New DBField(TableName, Fields.WorkCenterGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NoInit, WorkCenter.GUIDRelationship, , , "Identifies the Work Center for the Profile Work Center Association."))
        Return m_DbFields
    End Function

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        '// Create Foreign Key Relationship from this and other schemas to this one.
        Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        ' This passes Rule.None, unlike the Cascade on the profile side. Removing a profile
        ' removes its rows here, but deleting or rekeying a work center does not delete or update
        ' them.
        WorkCenter.RelateToWorkCenterGUID(dsNew, TableName, Fn(Fields.WorkCenterGUID), System.Data.Rule.None, System.Data.Rule.None)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '// Create Unique Contstraint on this table.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' A profile can be linked to a given work center only once.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ProfileGUID), Fn(Fields.WorkCenterGUID)})

        '// If relationship is from another schema to this schema requires that schema to be loaded into the dataset.
        '// Therefore, the relationship must be created in the loading code of that class.
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '// Default Sort Ascending..., use DataColumn.BuildInDescending or NOT statement for Sort Descending.
    End Sub
#End Region

#Region "Schema Interface Implementation"
    Public ReadOnly Property ProfileGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.ProfileGuidFieldName
        Get
            '// Provides Profile Field Name (Not Relationship Field Name)
            Return Fields.ProfileGUID.ToString
        End Get
    End Property

    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.RecordGuidFieldName, Unique.CAIRS.Common.Schema.Interfaces.IClsWorkCenterAssociationSchema.RecordGuidFieldName
        Get
            '// Provides Work Center Field Name (Not Relationship Field Name)
            Return Fields.WorkCenterGUID.ToString
        End Get
    End Property

    ''' <summary>
    ''' Private for the same reason as in ProfileSwitchAssociation: both interfaces declare
    ''' RecordGuidFieldName. Through the work center interface, the record field is the profile.
    ''' </summary>
    Private ReadOnly Property WorkCenterRecordGuidFieldName As String
        Get
            '// Provides Profile Field Name (Not Relationship Field Name)
            Return Fields.ProfileGUID.ToString
        End Get
    End Property


    Public ReadOnly Property WorkCenterGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsWorkCenterAssociationSchema.WorkCenterGuidFieldName
        Get
            '// Provides Work Center Field Name
            Return Fields.WorkCenterGUID.ToString
        End Get
    End Property
#End Region

#Region "IClsDataDefinition"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            '// Set to True If Not Hidden.
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Establishes an Association between Profile and each Work Center."
        End Get
    End Property
#End Region

End Class
End Namespace
