' Defines the StandardFeature table: its columns, the meta properties used for display and switch
' sync, and the constraints, foreign keys and indexes it adds to a DataSet. Every column name
' comes from a Fields member through Fn or ToString, so the field list, constraints, indexes and
' meta properties all agree on names. DBFields builds the field collection on first use and keeps
' it in m_DbFields for later calls. CreateTableConstraints, CreateForeignKeyConstraints and
' CreateIndexes look the table up in the DataSet by TableName, so that table must already be
' there. The shared RelateToGUID and GUIDRelationship let other schema classes, such as
' StandardFeatureParameter, point a GUID column at this table's GUID key.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports System.Data

Namespace Schema
''' <summary>
''' class which holds information for features.  Features are a 
''' way to enable buttons in different switches.
''' </summary>
Public Class StandardFeature
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Table name returned by TableName and used for every DataSet table lookup in this class.
    ''' </summary>
    Const TblName As String = "StandardFeature"

#Region "Common Fields"

    ''' <summary>
    ''' Member names become column names verbatim through ToString, so renaming a member renames the
    ''' column everywhere in this class.
    ''' </summary>
    Enum Fields
        GUID
        SwitchFeatureCodeGUID
        Switch_Feature_Text
        Feature_Position
        StandardSetDeviceGUID
        StandardButtonGUID
    End Enum

#End Region
#Region "ClsSchema Implementation"

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on each call. Switch sync takes this table and its
    ''' children, carries Switch_Feature_Text, and needs the SwitchFeatureCode and StandardSetDevice
    ''' parents reached through the matching GUID columns.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
        With GetMetaProperties

            .ActionClass.Add("StandardSetDevice")
            .ActionClass.Add("StandardButton")

            .PrimaryDisplayFieldList.Add(Fn(Fields.Switch_Feature_Text))
            With .SwitchSyncProps
                .FieldsNeededBySync.Add(Fn(Fields.Switch_Feature_Text))
                .Included = True
                .ChildIncluded = True
                .AddRequiredParent("SwitchFeatureCode", Fn(Fields.SwitchFeatureCodeGUID), "")
                .AddRequiredParent("StandardSetDevice", Fn(Fields.StandardSetDeviceGUID), "")
            End With
        End With
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Sets m_DbFields directly as well as returning it. Only GUID and StandardSetDeviceGUID pass
    ''' True as the third argument. The button and feature code columns carry relationships to their
    ''' parent schemas.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.System))
            .Add(New DBField(TableName, Fields.StandardSetDeviceGUID.ToString, True, GetType(Guid), , DbFieldDefault.Default, , , , "The set device that this button is related to."))
            ' Per its description, this column is null for a device feature, so a feature may have
            ' no button.
            .Add(New DBField(TableName, Fields.StandardButtonGUID.ToString, False, GetType(Guid), , DbFieldDefault.Default, StandardButton.GUIDRelationship, , , "The standard button that this feature relates to.  If this is a device feature, the button guid will be null."))
            .Add(New DBField(TableName, Fields.SwitchFeatureCodeGUID.ToString, False, GetType(Guid), , DbFieldDefault.Default, SwitchFeatureCode.GUIDRelationship(Nothing), , , "Feature Reference - Relates to the specific implementation of a feature for the switch type that relates to the currently selected switch."))
            .Add(New DBField(TableName, Fields.Switch_Feature_Text.ToString, False, GetType(String), , DbFieldDefault.Default, , , , "The exact text from the switch, which describes this feature, if any."))
            ' Per its description, features with no position are shown before positioned ones.
            .Add(New DBField(TableName, Fields.Feature_Position.ToString, False, GetType(Integer), , DbFieldDefault.Default, , , , "The position of the feature if in a list of multiple features.  Features with no position will be displayed first."))
        End With
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy: the first access calls GetFields, and later accesses return that same cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' Field cache; Nothing until DBFields is first read.
    ''' </summary>
    Dim m_DbFields As DBFieldCollection

    ''' <summary>
    ''' GUID is the only unique key; nothing stops two features sharing a button and position.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Overloads Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Button and feature code links are not cascaded, while deleting or updating a set device
        ' cascades to its features.
        StandardButton.RelateToGUID(dsNew, TableName, Fn(Fields.StandardButtonGUID), Rule.None, Rule.None)
        StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetDeviceGUID), Rule.Cascade, Rule.Cascade)
        SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.SwitchFeatureCodeGUID), Rule.None, Rule.None)
    End Sub

    Public Overloads Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Composite index over set device, button and position in that order. StandardButtonGUID
        ' also gets its own index below because it is not the leading column here.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardSetDeviceGUID), Fn(Fields.StandardButtonGUID), Fn(Fields.Feature_Position))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardButtonGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchFeatureCodeGUID))
    End Sub

    ''' <summary>
    ''' Default indexer, so sf(Fields.GUID) returns that DBField by name and builds the field cache
    ''' if needed.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Feature_Position) gives "Feature_Position", and
    ''' Fn(Fields.Feature_Position, True) gives "StandardFeature.Feature_Position".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Manages features on standard set device buttons."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

#End Region

#Region "General standard element routines"

    ''' <summary>
    ''' Uses a throwaway instance only to get TableName and Fn. It links the caller's table and
    ''' column to this table's GUID, with the caller's delete and update rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        With New StandardFeature
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, .TableName, p_GUIDFieldToRelate, .Fn(StandardFeature.Fields.GUID), DeleteRule, "", UpdateRule)
        End With
    End Sub

    ''' <summary>
    ''' Relationship keyed on GUID that lists Switch_Feature_Text, the same field used as the
    ''' primary display field.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Return New DBField.SchemaRelationship(New StandardFeature, Fields.GUID.ToString, {Fields.Switch_Feature_Text.ToString})
    End Function

#End Region

End Class

End Namespace
