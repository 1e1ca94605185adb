' Defines the schema of the feature key map table: its columns, its unique key, its foreign key to
' the switch table, and the helpers other schema classes use to point at it. DBFields builds the
' field collection on first use. Every member that names a column goes through it, because Fn
' looks each enum member up there and returns its PermName. The DataSet given to the constraint
' methods must already hold a table named by TableName. FeatureKeyMapFeatIndex links to this table
' through GUIDRelationShip and RelateToFKMGuid.
Namespace Schema
    Partial Public Class FeatureKeyMap
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' A new properties object is built on each call. It tags the table with the SetManagement
        ''' action class and lists the map name column among the fields the switch sync needs.
        ''' Calling Fn here forces DBFields to be built first.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("SetManagement")
            GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Feature_Key_Map))
        End Function

        ''' <summary>
        ''' Holds one change entry pairing the name SwitchGUID with the RelatedSwitchGUID field. It
        ''' uses the enum name rather than Fn, so it needs no field collection.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            GetChanges = New List(Of Utility.ChangeSchemaItem)
            GetChanges.Add(New Utility.ChangeSchemaItem("SwitchGUID", Fields.RelatedSwitchGUID.ToString(), #10/13/2015#))
        End Function

#Region "DB Schema Definition"

        ''' <summary>
        ''' Member names are the field names given to DBField and the keys DBFieldItem looks up, so
        ''' renaming a member changes both.
        ''' </summary>
        Public Enum Fields
            GUID
            Feature_Key_Map
            RelatedSwitchGUID
            Switch_Type
            ACDGroup
        End Enum

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Per-instance cache that stays Nothing until DBFields first reads it.
        ''' </summary>
        Dim m_DbFields As Utilities.DBFieldCollection

        ''' <summary>
        ''' Adds the fields in column order and also stores the result in m_DbFields. Only DBFields
        ''' calls it, and only when the cache is empty.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.UniqueID,,,,,,,,,))
            ' The Switch.GUIDRelationship on RelatedSwitchGUID ties each map to a switch row. The
            ' matching DataSet foreign key is made in CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.RelatedSwitchGUID.ToString, False, GetType(System.Guid), 0, Utilities.DbFieldDefault.Required, Switch.GUIDRelationship,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Feature_Key_Map.ToString, True, GetType(System.String), 50, Utilities.DbFieldDefault.Required,,,, "", False,,,,))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.ACDGroup.ToString, False, GetType(System.String), 50, Utilities.DbFieldDefault.Required,,,, "ACD group of the key map (018 switch sync writes it into the set device rows)"))

            ' Built separately so the switch type dropdown from Switch can be attached before the
            ' field is added.
            Dim NewField As New Utilities.DBField(TableName, Fields.Switch_Type.ToString, False, GetType(Byte), p_fieldDefaultValue:=Utilities.DbFieldDefault.Required)
            NewField.DropdownManager = Switch.DropdownManagerForSwitchType()
            m_DbFields.Add(NewField)

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Returns a Collection of our DB fields
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The first read builds the fields and later reads on the same instance reuse
                ' them, so each new FeatureKeyMap builds its own copy.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.RelatedSwitchGUID))
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Lets another table add a foreign key from its field to this table's GUID. A throwaway
        ''' instance supplies the table name and the GUID field name. Both rules stay Data.Rule.None
        ''' unless the caller passes others.
        ''' </summary>
        Public Shared Sub RelateToFKMGuid(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, Optional DeleteRule As Data.Rule = Data.Rule.None, Optional UpdateRule As Data.Rule = Data.Rule.None)
            Dim _this As New FeatureKeyMap
            Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, _this.TableName, p_FieldToRelate, _this.Fn(Fields.GUID), DeleteRule, UpdateRule:=UpdateRule)
        End Sub

        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.GUID) gives the GUID field's PermName, and Fn(Fields.GUID, True) gives
        ''' TableName &amp; "." &amp; that name, which is the form SQLJoin uses.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            <System.Diagnostics.DebuggerHidden()>
            Get
                Dim fname As String = Me(WhichField).PermName
                If IncludeTableInName Then fname = Me.TableName & "." & fname
                Return fname
            End Get
        End Property

        ''' <summary>
        ''' Join our table to another on the given field name 
        ''' </summary>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields,
                                ByVal [Operator] As String,
                                ByVal Value As String) As String
            ' Builds "Table.Field<Operator>Value". Value goes in as given, so the caller supplies a column
            ' name or a formatted literal.
            Return _
                Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Descriptor that referring fields carry: it names a new FeatureKeyMap, GUID as the key
        ''' and Feature_Key_Map as the listed column.
        ''' </summary>
        Friend Shared Function GUIDRelationShip() As Unique.Utilities.DBField.SchemaRelationship
            GUIDRelationShip = New Utilities.DBField.SchemaRelationship(New FeatureKeyMap,
                                                                        Fields.GUID.ToString,
                                                                        {Fields.Feature_Key_Map.ToString})
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Table description
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Description As String
            Get
                Description = ""
            End Get
        End Property
#End Region
    End Class

End Namespace
