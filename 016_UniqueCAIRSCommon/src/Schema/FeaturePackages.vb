' Defines the feature package table: a named package belonging to a switch, with a category byte,
' keyed by its own Guid. DBFields builds the four fields lazily. Fn resolves enum members to their
' names through it, and GetMetaProperties, the constraint and index methods and
' RelateToFeatPkgGuid all rely on that. Other tables link here either by putting GUIDRelationship
' on a field or by calling RelateToFeatPkgGuid on a DataSet. GetChanges records a change entry for
' the package name field.
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class FeaturePackages
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition
        Implements IClsChangedSchema

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("SetManagement")
            ' Feature_Package is the one field flagged as needed by the switch sync. Calling Fn
            ' here builds DBFields if it is still empty.
            GetMetaProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Feature_Package))
        End Function


#Region "DB Schema Definition"

        ''' <summary>
        ''' Member names, with their Guid and SwitchGuid casing, are the field names given to
        ''' DBField and the keys DBFieldItem looks up.
        ''' </summary>
        Public Enum Fields
            Guid
            Feature_Package
            SwitchGuid
            Category
        End Enum

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Per-instance cache, Nothing until the first DBFields read.
        ''' </summary>
        Dim m_DbFields As Utilities.DBFieldCollection

        ''' <summary>
        ''' All four fields pass True as the third argument, and only Feature_Package gets a length
        ''' (50).
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Guid.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.UniqueID))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Feature_Package.ToString, True, GetType(System.String), 50, Utilities.DbFieldDefault.Required,,,, ""))
            ' SwitchGuid uses Switch.SwitchGUIDRelationship, not the Switch.GUIDRelationship that
            ' FeatureKeyMap uses.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchGuid.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Required, Switch.SwitchGUIDRelationship,,, ""))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Category.ToString, True, GetType(System.Byte), 0, Utilities.DbFieldDefault.Required,,,, ""))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Returns a Collection of our DB fields
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The first read builds the fields and stores them. Later reads on the same
                ' instance return that collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Guid alone is unique, so the same package name may appear under several switches or
            ' categories.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Guid)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes TblName and the enum name directly instead of TableName and Fn. The table is
            ' the same, since TableName returns TblName.
            Switch.RelateToGroupGUID(dsNew, TblName, Fields.SwitchGuid.ToString)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A single non-unique index over three columns in the order SwitchGuid, Category,
            ' Feature_Package, rather than three separate indexes.
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SwitchGuid), Fn(Fields.Category), Fn(Fields.Feature_Package)})
        End Sub

        ''' <summary>
        ''' Our local PERM instance (1 for each server). For use against DBField items in the DBFields collection.
        ''' </summary>
        ''' <remarks>
        ''' As with all our tables, we make a single instance of the table PERM
        ''' object for each server that we access. This instance is to be used 
        ''' to define the fields that we want to access. 
        ''' </remarks>
        Public Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Guid, True) gives TableName &amp; "." &amp; the Guid field's
        ''' PermName.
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
        ''' <param name="WhichField"></param>
        ''' <param name="Operator"></param>
        ''' <param name="Value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields,
                                ByVal [Operator] As String,
                                ByVal Value As String) As String
            ' Value is appended as given, so the caller supplies a column name or an already
            ' formatted literal.
            Return _
                Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Descriptor for fields that refer to a package: a new FeaturePackages, Guid as the key
        ''' and Feature_Package as the listed column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            GUIDRelationship = New Utilities.DBField.SchemaRelationship(New FeaturePackages,
                                                                        Fields.Guid.ToString,
                                                                        {Fields.Feature_Package.ToString})
        End Function

        ''' <summary>
        ''' A throwaway instance supplies the table name and the Guid field name, and the caller's
        ''' table and field become the referring side. Both rules stay Data.Rule.None unless passed.
        ''' </summary>
        Friend Shared Sub RelateToFeatPkgGuid(p_dsNew As DataSet, p_TableToRelate As String, p_SetTypeGUIDFieldToRelate As String, Optional deleteRule As Data.Rule = Data.Rule.None, Optional updateRule As Data.Rule = Data.Rule.None)
            Dim _this As New FeaturePackages
            Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, _this.TableName, p_SetTypeGUIDFieldToRelate, _this.Fn(Fields.Guid), deleteRule, updateRule:=updateRule)
        End Sub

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

        ''' <summary>
        ''' Holds one entry pairing the name PackageName with the Feature_Package enum name. It uses
        ''' the enum name directly, so no field collection is built here.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            GetChanges = New List(Of Utility.ChangeSchemaItem)
            Dim NewChange As New Utility.ChangeSchemaItem("PackageName", Fields.Feature_Package.ToString(), #10/3/2009#)
            GetChanges.Add(NewChange)
        End Function
    End Class

End Namespace
