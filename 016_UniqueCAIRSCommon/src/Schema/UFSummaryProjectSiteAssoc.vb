' Defines a link table that associates sites with UF summary projects. Each row holds its own GUID
' plus one project GUID and one site GUID. Its constraints make each project and site pair unique.
' Its foreign keys cascade deletes and updates from the project table but set no rule toward
' sites. Through IClsSiteAssociationSchema it exposes the table name and the two GUID column
' names, so code using that interface can find the record and site columns.
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class UFSummaryProjectSiteAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

#Region "Meta Properties"
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p = New MetaSchemaProperties
        p.ActionClass.Add("BillingAccount")
        p.ActionClass.Add("BilledAssignmentAccount")
        ' Site is added alongside the two billing action classes that UFSummaryProject also lists.
        p.ActionClass.Add("Site")

        Return p
    End Function
#End Region


#Region "Table Definition"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property
#Region "Field Definition"
    ''' <summary>
    ''' Enum member names key each entry, so Fields and this list must stay in step.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.UFSummaryProjectGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DeveloperSpecified, , , , "Template411 GUID"))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DeveloperSpecified, , , , "UF Summary Project GUID"))

        Return m_DbFields
    End Function
#End Region

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Methods"
#Region "Create Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ' The composite constraint allows many sites per project and many projects per site, but
        ' each pair only once.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.UFSummaryProjectGUID), Fn(Fields.SiteGUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade means deleting a project, or changing its GUID, carries through to its
        ' association rows. The site relation uses Rule.None for both rules, so site changes take
        ' no action on these rows.
        UFSummaryProject.RelateToGuid(dsNew, TableName, Fn(Fields.UFSummaryProjectGUID), Rule.Cascade, Rule.Cascade)
        Schema.Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region
#End Region

#Region "Fields"

    Public Enum Fields
        GUID
        UFSummaryProjectGUID
        SiteGUID
    End Enum
#End Region

#Region "Public Functions and Subs"
    ''' <summary>
    ''' DBFields is built on first use, so the first lookup here also builds the collection.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim s As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                s = TableName & "." & s
            End If
            Return s
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim JoinString As String
        ' The column is table-qualified, and Operator and Value follow with nothing inserted
        ' between them, so Value must already be SQL text.
        JoinString = Fn(WhichField, True) & [Operator] & Value

        Return JoinString
    End Function
#End Region

#Region "interface implementation"
    ''' <summary>
    ''' This returns the enum member's name directly rather than the PermName that Fn reads, so the
    ''' two agree only when a field's PermName equals its enum name.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.UFSummaryProjectGUID.ToString
        End Get
    End Property
    Public ReadOnly Property SiteGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
        Get
            Return Fields.SiteGUID.ToString
        End Get
    End Property

#End Region

#Region "Description"

    Public ReadOnly Property Description() As String
        Get
            Return "GUID relationship table used for associating multiple Site to UF Summary Project"
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class
End Namespace
