' Defines the association table that joins a configuration package to a set template. The unique
' constraint on PackageGUID lets each package link to at most one template, while a template may
' serve many packages. Column definitions are cached in m_DbFields through DBFields, and the
' constraint, key and index steps read column names from them through Fn.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class ConfigurationPackageSetAssoc : Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        Public Enum Fields
            GUID
            PackageGUID
            SetTemplateGUID
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            Ret.ActionClass.Add("ConfigurationPackage")
            ' A second action class ties the table to set management as well as to configuration
            ' packages.
            Ret.ActionClass.Add("SetManagement")
            Return Ret
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, p_dataType:=GetType(Guid), required:=True, p_fieldDefaultValue:=Utilities.DbFieldDefault.GUID))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.PackageGUID.ToString, p_dataType:=GetType(Guid), required:=True, p_fieldDescription:="The Configuration Package that this set template relates to."))
            ' Attaches SetTemplate's GUID relationship to the column itself, in addition to the
            ' foreign key made in CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.SetTemplateGUID.ToString, p_dataType:=GetType(Guid), required:=True, p_fieldDescription:="The set template related to this Configuration Package.", p_schemaRelationship:=SetTemplate.GUIDRelationShip))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Unique on PackageGUID: a second row for the same package fails, so giving a package
            ' a different template means updating or deleting its existing row.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.PackageGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade: removing a package or changing its GUID also removes or updates its
            ' association row.
            ConfigurationPackage.RelateToConfigurationPackage(dsNew,
                                                   TableName,
                                                   Fn(Fields.PackageGUID),
                                                   Rule.Cascade,
                                                   Rule.Cascade)
            ' Rule.None: changes to a set template are not carried to association rows.
            SetTemplate.RelateToSetTemplateGuid(dsNew, TableName, Fn(Fields.SetTemplateGUID), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Only SetTemplateGUID is indexed here; PackageGUID already carries its unique
            ' constraint.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SetTemplateGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                'Returns the field name of a field
                Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    fieldName = Me.TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            ' Value is appended unchanged, e.g. SQLJoin(Fields.PackageGUID, "=", "P.GUID") yields
            ' the qualified column name, then "=", then P.GUID.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Relates an Configuration Package to a single set template."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Hidden from users, unlike the category and item tables.
                Return False
            End Get
        End Property
    End Class
End Namespace
