' Defines the join table that links configuration packages to sites with three GUID columns. It
' makes the row GUID unique and each package/site pair unique, adds a cascading foreign key to the
' package table and a plain one to the site table, and indexes the site column. Columns are built
' lazily through DBFields and cached in m_DbFields. Fn, the Create* methods and the
' IClsSiteAssociationSchema properties read through that cache, and the Create* methods expect
' dsNew to already contain the tables.
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class ConfigurationPackageSiteAssoc
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props = New MetaSchemaProperties

        ' Names both joined classes as action classes rather than this table's own name.
        props.ActionClass.Add("ConfigurationPackage")
        props.ActionClass.Add("Site")

        Return props
    End Function

    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property


    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.PackageGUID.ToString, True, GetType(Guid), , DbFieldDefault.Enabled, , , , "The Configuration Package the related site is associated with."))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), , DbFieldDefault.Enabled, , , , "The site associated with the related Configuration Package.  Multiple sites can be associated with each package."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Builds the three-column collection on first access and returns the cached instance
            ' afterwards.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ' The composite unique constraint keeps one row per package/site pair, so linking the same
        ' site to a package twice violates it.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.PackageGUID), Fn(Fields.SiteGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade is passed as both the delete and the update rule, so under System.Data cascade
        ' semantics deleting a package deletes its site rows; the site link passes Rule.None for
        ' both.
        ConfigurationPackage.RelateToConfigurationPackage(dsNew, TableName, Fn(Fields.PackageGUID),
                                Rule.Cascade, Rule.Cascade)
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only SiteGUID gets its own index; PackageGUID is the first column of the composite
        ' unique constraint.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SiteGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ConfigurationPackageSiteAssoc.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As ConfigurationPackageSiteAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tFN As String
            ' Returns the PermName, prefixed as "TableName.PermName" when IncludeTableInName is
            ' True.
            tFN = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then
                tFN = TableName & "." & tFN
            End If
            Fn = tFN
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As ConfigurationPackageSiteAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Operator and Value are joined verbatim with no spaces, so Value must already be valid
        ' SQL, such as another qualified column.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Relates Configuration Packages to one or more sites"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' Returns False, unlike ConfigurationPackage.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' This property and SiteGuidFieldName give the site association interface the unqualified
    ''' package and site column names, so callers can filter rows by either side.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
        Get
            Return Fn(Fields.PackageGUID)
        End Get
    End Property

    Public ReadOnly Property SiteGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
        Get
            Return Fn(Fields.SiteGUID)
        End Get
    End Property
End Class
End Namespace
