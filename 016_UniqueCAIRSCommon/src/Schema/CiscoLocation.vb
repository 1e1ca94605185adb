' Defines the CiscoLocation table for the schema framework, storing one string Location per switch
' row with a GUID key. Column names come from the Fields enum, so GetFields, Fn and the default
' property all agree on them. The DataSet must already contain the table before
' CreateTableConstraints and CreateForeignKeyConstraints are applied. Other tables join to it
' through the shared RelateToGUID.
Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Store a user location list for use in the Cisco SyncWrapper
    ''' </summary>
    Public Class CiscoLocation

        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        ''' <summary>
        ''' Renaming a member renames its column everywhere, since every lookup goes through
        ''' ToString.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Location
        End Enum

        ''' <summary>Changes Prior to description.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim col As New List(Of Utility.ChangeSchemaItem)
            ' Records the column name "Location_Name" against the current Location column, with a
            ' date attached.
            col.Add(New Utility.ChangeSchemaItem("Location_Name", Fields.Location.ToString, #5/28/2020#))
            Return col
        End Function


        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim col As New Unique.Meta.DBSchema.MetaSchemaProperties
            col.ActionClass.Add("SetManagement")
            Return col

        End Function
        Private Function GetFields() As DBFieldCollection

            ' Replaces any existing collection, but DBFields calls this only while m_DbFields is
            ' Nothing, so it runs once per instance.
            m_DbFields = New DBFieldCollection

            ' Set Table Relationship
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Hidden, , , , "Relates to the switch that this relates to."))
            ' Location passes 64 after its type, where the two GUID columns pass nothing in that
            ' slot.
            m_DbFields.Add(New DBField(TableName, Fields.Location.ToString, True, GetType(String), 64, DbFieldDefault.Hidden, , , , "Name for Standard Sets"))

            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Composite uniqueness applies to SwitchGUID and Location. For example, two rows (S1,
            ' "Lab") collide, while (S1, "Lab") and (S2, "Lab") do not.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Location))

        End Sub

        ''' <summary>
        ''' Default Inverse Relationship for GUID Reference from SwitchGUID 
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' The returned relationship pairs GUID with Location; the instance exists only to hand
            ' to the SchemaRelationship constructor.
            Dim CiscoLocation As New CiscoLocation
            Return New DBField.SchemaRelationship(CiscoLocation, Fields.GUID.ToString, Fields.Location.ToString)
        End Function

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim CiscoLocation As New CiscoLocation

            ' The foreign key runs from the caller's column to this table's GUID, with the rules
            ' passed in. Fn without the table prefix gives just "GUID".
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CiscoLocation.TableName, p_GUIDFieldToRelate, CiscoLocation.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' SwitchGUID is tied to the switch table with Rule.Cascade as the first rule argument and
        ''' Rule.None as the second.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relationship with Switch
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Indexer keyed by the enum; the first use builds the field collection through DBFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Description() As String
            Get
                Return "Location used for the Cisco Sync."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.Location, True) gives "CiscoLocation.Location"; with the default False it
        ''' gives "Location".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_Str As String

                p_Str = WhichField.ToString
                If IncludeTableInName = True Then
                    p_Str = TableName & "." & p_Str
                End If

                Return p_Str

            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Nothing is built until DataFields is read, and later reads return the same collection.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Const TblName As String = "CiscoLocation"
    End Class

End Namespace
