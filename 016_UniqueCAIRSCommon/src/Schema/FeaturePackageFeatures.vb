' Defines a link table between feature packages and switch feature codes, made of a GUID and the
' two key columns, all Guid-typed. DBFields builds the three columns once through GetFields and
' caches them in m_DbFields. Fn, DBFieldItem, the constraint builders and GetMetaProperties all
' read through that cache. The constraint builders make the three-column combination unique,
' relate each key column to its parent table and index the package column.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class FeaturePackageFeatures
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

#Region "MetaProperties"

        Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New Unique.Meta.DBSchema.MetaSchemaProperties
            oRet.ActionClass.Add("SetManagement")
            ' Lists both link columns in FieldsNeededBySync. Calling Fn here builds the field
            ' collection if it has not been built yet.
            oRet.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.FeaturePkgGuid))
            oRet.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.FeatureCodeGuid))

            Return oRet
        End Function
#End Region

#Region "Fields - Overridable To Customize"

        ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            With m_DbFields
                .Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
                ' Each key column carries the relationship of its parent schema: FeaturePackages
                ' for the package column and SwitchFeatureCode for the feature code column.
                .Add(New DBField(Me.TableName, Fields.FeaturePkgGuid.ToString, True, GetType(Guid), 0, , FeaturePackages.GUIDRelationship(), , , ""))
                .Add(New DBField(Me.TableName, Fields.FeatureCodeGuid.ToString, True, GetType(Guid), 0, , SwitchFeatureCode.GUIDRelationship(Nothing), , , ""))
            End With

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        'create table constraints
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is part of the unique set, so the same package and code pair can appear on more
            ' than one row as long as the GUIDs differ.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), _
                                          New String() {Fn(Fields.GUID), Fn(Fields.FeatureCodeGuid), Fn(Fields.FeaturePkgGuid)})
        End Sub

        'create foreign key constraints
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The feature code link passes Rule.None and the package link passes Rule.Cascade.
            ' These are the System.Data rules for what happens to these rows when the related
            ' parent row changes.
            SwitchFeatureCode.RelateToCodeGUID(dsNew, TblName, Fields.FeatureCodeGuid.ToString, Rule.None, Rule.None)
            FeaturePackages.RelateToFeatPkgGuid(dsNew, TblName, Fields.FeaturePkgGuid.ToString, Rule.Cascade, Rule.Cascade)
        End Sub

        'create indexes
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique because one package can have many feature code rows.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.FeaturePkgGuid)})
        End Sub

#End Region

#Region "Fields - Generated"
        'Default Item is field index
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks up by name, so the enum order (package, code, GUID) does not have to match
                ' the order in which the columns were added.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            <DebuggerHidden()> _
            Get
                'used to return only the field name with or wo table qualifier.
                Fn = DBFieldItem(WhichField).PermName
                ' For example, Fn(Fields.GUID, True) returns the table name, a dot and the
                ' PermName of GUID.
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            'always include table name with a value
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

#Region "VisibleToUser"

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

#Region "Description"
        ReadOnly Property Description() As String
            Get
                ' Returns an empty description.
                Return ""
            End Get
        End Property

#End Region

        Public Enum Fields
            FeaturePkgGuid
            FeatureCodeGuid
            GUID
        End Enum
    End Class

End Namespace
