' Describes the database table of building emergency response locations: its columns, index,
' unique constraints, foreign key to the building table and the history of renamed columns. The
' column list is built once on first access to DBFields and then reused. Fn turns enum members
' into column names, and the index, constraint and relationship methods all use it. The shared
' helpers let other tables point a foreign key or relationship at this table's GUID.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class BuildingEmergencyResponseLocation
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' The index is non-unique because many locations can share one building GUID; it serves
        ''' lookups by building.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BuildingGUID)})
        End Sub

        ''' <summary>
        ''' Each member's ToString text is the column name, so renaming a member renames the column,
        ''' and GetChanges must then record the old name.
        ''' </summary>
        Public Enum Fields
            GUID
            Emergency_Location_Extension
            ' The building Guid that relates to this Emergency Response Location.
            BuildingGUID
            Emergency_Location_Floor
            Emergency_Location_Room
        End Enum

        ''' <summary>
        ''' Adds "Building" as the only action class; nothing else is set on the properties.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties

            mp.ActionClass.Add("Building")

            Return mp
        End Function

        ''' <summary>
        ''' Each entry pairs an old column name with the current enum name and a change date,
        ''' mapping Floor and Room to their prefixed names.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim l As New List(Of Utility.ChangeSchemaItem)

            l.Add(Utility.ChangeSchemaItem.RenamedField("Floor", Fields.Emergency_Location_Floor.ToString, #5/6/2016#))
            l.Add(Utility.ChangeSchemaItem.RenamedField("Room", Fields.Emergency_Location_Room.ToString, #5/6/2016#))

            Return l
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields directly as well as returning it, so the DBFields getter stores the
        ''' same collection. String lengths are 50 for the extension and floor and 200 for the room.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

            m_DbFields.Add(New DBField(TableName, Fields.Emergency_Location_Extension.ToString, True, GetType(String), 50, DbFieldDefault.NewGuidValue, p_fieldDescription:="The extension associated with this Emergency Response Location."))

            m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuidValue, p_fieldDescription:="The building that relates to this Emergency Response Location."))

            m_DbFields.Add(New DBField(TableName, Fields.Emergency_Location_Floor.ToString, False, GetType(String), 50, DbFieldDefault.None, p_fieldDescription:="The floor."))

            m_DbFields.Add(New DBField(TableName, Fields.Emergency_Location_Room.ToString, False, GetType(String), 200, DbFieldDefault.None, p_fieldDescription:="The room."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built lazily: the first read calls GetFields, and later reads return the same
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' GUID and Emergency_Location_Extension are each unique on their own, so no two locations
        ''' can share an extension.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Emergency_Location_Extension)})

        End Sub

        ''' <summary>
        ''' Cascade rules mean deleting a building deletes its locations, and changing a building's
        ''' GUID updates their BuildingGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Call Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Default indexer, so a call such as item(Fields.Emergency_Location_Room) looks up the
        ''' DBField by the member's name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.BuildingGUID) gives "BuildingGUID"; with IncludeTableInName True it gives
        ''' TableName &amp; ".BuildingGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "The Emergency Response Location for 911."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            ' A new instance is created only to read TableName and the GUID column name.
            Dim caller As New BuildingEmergencyResponseLocation

            ' The foreign key points from the given field in the other table to this table's GUID,
            ' using the caller's delete and update rules (None when not given).
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, caller.TableName, p_GUIDFieldToRelate, caller.Fn(BuildingEmergencyResponseLocation.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Builds a relationship on this table's GUID column, passing Emergency_Location_Extension
        ''' as the single extra column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim caller As New BuildingEmergencyResponseLocation

            Return New DBField.SchemaRelationship(caller, BuildingEmergencyResponseLocation.Fields.GUID.ToString, New String() {BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension.ToString})
        End Function
    End Class

End Namespace
