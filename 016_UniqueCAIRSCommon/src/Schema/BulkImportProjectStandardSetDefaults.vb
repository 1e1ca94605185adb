' Describes the table that holds one set of default standard-set values for a bulk import project.
' CreateTableConstraints makes both GUID and BulkImportProjectGUID unique, so each project can
' have at most one defaults row. CreateForeignKeyConstraints ties that row to its project with
' cascading rules. The template, switch, organization and site references are recorded only as
' metadata relationships in GetMetaProperties. Every member gets its column names from Fn, which
' turns a Fields member into its name, and the field definitions are built once, on the first read
' of DBFields.
Imports Unique.CUtil
Imports Unique.CairsAPIBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class BulkImportProjectStandardSetDefault
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Fn is called without the table prefix, so these are bare column names such as
            ' "GUID", the same names GetFields gives the columns.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Because BulkImportProjectGUID is unique on its own, a second defaults row for the
            ' same project is rejected while the DataSet enforces constraints.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BulkImportProjectGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' With Cascade for both rules, deleting a project removes its defaults row, and a
            ' changed project GUID is carried into BulkImportProjectGUID.
            BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oReturn As New MetaSchemaProperties

            oReturn.ActionClass.Add("BulkImportProject")
            ' These four references are recorded only as metadata relationships. Unlike
            ' BulkImportProjectGUID, they get no DataSet foreign key in
            ' CreateForeignKeyConstraints, so deleting a referenced template, switch, organization
            ' or site cascades nothing into this table.
            oReturn.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.StandardSetTemplateGUID), "StandardSetTemplate"))
            oReturn.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SwitchGUID), Switch.TblName))
            oReturn.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.OrganizationGUID), "OrgData"))
            oReturn.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SiteGUID), "Site"))

            Return oReturn
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection

            ' Each call builds a new collection, stores it in m_DbFields and also returns it.
            ' DBFields calls this only while m_DbFields is Nothing, which keeps the build to one
            ' time.
            m_DbFields = New DBFieldCollection

            ' GUID is the only column given DbFieldDefault.NewGuid; every other column uses
            ' DbFieldDefault.None.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Reference to the parent import project.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Switch.GUIDRelationship(Nothing), Nothing, Nothing, "The switch related to this device.", False, New Switch.DropdownManager, False, Nothing, Nothing))
            ' This is the only field here with a SchemaRelationshipFilter, and the filter passes
            ' SwitchGUID as its column. A rename of SwitchGUID in Fields therefore changes this
            ' filter too.
            m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, StandardSetTemplate.GUIDRelationship(), Nothing, Nothing, "Optional set template reference, used to determine initial properties of the set device.", False, New StandardSetTemplate.DropdownManager, True, New DBField.SchemaRelationshipFilter(Nothing, New String() {Fields.SwitchGUID.ToString}), Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, Site.GUIDRelationship(Nothing, False), Nothing, Nothing, "Site where set device is located.  If the location is not known, this value is empty (null).", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.None, OrgData.GUIDRelationship(Nothing), Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            ' The five miscellaneous columns are identical String columns of length 250. Adding a
            ' sixth column also needs a matching Fields member, because the column name comes from
            ' the enum's ToString.
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_1.ToString, False, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, Nothing, "Miscellaneous field for standard set.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_2.ToString, False, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, Nothing, "Miscellaneous field for standard set.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_3.ToString, False, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, Nothing, "Miscellaneous field for standard set.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_4.ToString, False, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, Nothing, "Miscellaneous field for standard set.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Set_Miscellaneous_5.ToString, False, GetType(String), 250, DbFieldDefault.None, Nothing, Nothing, Nothing, "Miscellaneous field for standard set.", False, Nothing, False, Nothing, Nothing))

            Return m_DbFields

        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built lazily on the first read, and every later read returns
                ' that same cached instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                ' The lookup goes by the enum member's name. For example, Fields.SiteGUID looks up
                ' "SiteGUID", and being the Default property lets callers write
                ' instance(Fields.SiteGUID).
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.SiteGUID) returns "SiteGUID". With IncludeTableInName set
                ' to True, it returns TableName & ".SiteGUID".
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Provides default values for standard set fields to use during the import process."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The member names are the column names, so renaming a member renames its column
        ''' everywhere Fn or ToString is used. The order here differs from the column order in
        ''' GetFields, so the numeric values are not column positions.
        ''' </summary>
        Public Enum Fields
            GUID
            BulkImportProjectGUID
            StandardSetTemplateGUID
            SwitchGUID
            OrganizationGUID
            SiteGUID
            Standard_Set_Miscellaneous_1
            Standard_Set_Miscellaneous_2
            Standard_Set_Miscellaneous_3
            Standard_Set_Miscellaneous_4
            Standard_Set_Miscellaneous_5
        End Enum
    End Class

End Namespace
