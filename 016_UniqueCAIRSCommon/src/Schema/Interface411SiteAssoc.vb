' Defines the link table that associates 411 interface templates with sites, one row per
' template-site pair. GetFields builds three Guid fields from the Fields enum, and DBFields caches
' them in m_DbFields. CreateTableConstraints makes each pair unique. CreateForeignKeyConstraints
' ties each row to both parent tables, cascading from the template but not from the site.
' RecordGuidFieldName and SiteGuidFieldName expose the two link columns through
' IClsSiteAssociationSchema.
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.DBField
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema


Namespace Schema
    Partial Public Class Interface411SiteAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema
        Sub New()

        End Sub
	    ''' <summary>
	    ''' Adds both the SwitchSyncProject and Site action classes, whereas the template and column
	    ''' mapping tables add only the first.
	    ''' </summary>
	    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
	        Dim Props As New MetaSchemaProperties

	        Props.ActionClass.Add("SwitchSyncProject")
            Props.ActionClass.Add("Site")

            Return Props

	    End Function

        ''' <summary>
        ''' Serves both as TableOrViewName and as the site association interface's TableName, so
        ''' both callers see the same TblName.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
            Get
                Return TblName
            End Get
        End Property
        Public Enum Fields
            GUID
            Interface411GUID
            SiteGUID
        End Enum
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID is passed without a default or description, unlike the two link columns.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Interface411GUID.ToString, True, GetType(Guid), , DbFieldDefault.Computer, , , , "Template411 GUID"))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), , DbFieldDefault.Computer, , , , "Site GUID"))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built on first access and kept in m_DbFields afterwards.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DBFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' This composite unique constraint lets a template and a site be paired only once. For
            ' example, template A with sites S1 and S2 is allowed, but a second A–S1 row is not.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Interface411GUID), Fn(Fields.SiteGUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.Cascade for delete and update lets changes to a template carry through to its
            ' site rows; the site link passes Rule.None for both rules.
            Interface411.RelateTo411MainGuid(dsNew, TableName, Fn(Fields.Interface411GUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    strName = TableName & "." & strName
                End If
                Return strName
            End Get
        End Property
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return SharedSchema.SQLJoin(Me, WhichField, [Operator], Value)

        End Function

        ''' <summary>
        ''' Returns the enum member name directly rather than the PermName that Fn would give;
        ''' SiteGuidFieldName below does the same.
        ''' </summary>
        Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
            Get
                Return Interface411SiteAssoc.Fields.Interface411GUID.ToString
            End Get
        End Property

        Public ReadOnly Property SiteGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
            Get
                Return Interface411SiteAssoc.Fields.SiteGUID.ToString
            End Get
        End Property

        Public ReadOnly Property Description As String

            Get
                Return "GUID relationship table used for associating multiple Site to 411 interface templates"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
