' Defines the link table that associates number plans with sites, with an optional SiteDigits
' string for each pairing. Besides the usual schema interfaces, it implements
' IClsSiteAssociationSchema. That interface exposes the table name and the names of the record and
' site GUID columns, so site-association code can use the table without its Fields enum. Field
' definitions are built lazily on the first read of DBFields, and Fn reads column names back
' through that collection.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.Meta.DbSchema
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
    Partial Public Class NumberPlanSiteAssociation
        Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

#Region " Interface Implementation "
#Region "Meta Class"
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retVal As New MetaSchemaProperties

            With retVal
                .ActionClass.Add("Switch")
            End With

            Return retVal
        End Function
#End Region


#End Region

#Region " Class Information "
#Region "Site Settings Fields Definition"
        Public Enum Fields As Integer
            GUID
            NumberPlanGUID
            SiteGUID
            SiteDigits
        End Enum
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Default indexer by enum name; Fn relies on it through Me(WhichField).
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the field's PermName from the collection rather than the enum text, optionally
        ''' prefixed with the table name and a dot. Reading it builds DBFields if the collection
        ''' does not exist yet.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = Me(WhichField).PermName

                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property
        ''' <summary>
        ''' Produces "&lt;table&gt;.&lt;PermName&gt;&lt;Operator&gt;&lt;Value&gt;", with Value
        ''' appended exactly as given.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.NumberPlanGUID.ToString(), True, GetType(System.Guid),, DbFieldDefault.NotSpecified, NumberPlanMain.GUIDRelationship()))
            ' Both GUID columns carry relationships to their parent tables, and the matching
            ' DataSet foreign keys are added in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString(), True, GetType(System.Guid),, DbFieldDefault.NotSpecified, Site.GUIDRelationship(Nothing, False),,,
                                       "Identifies the Site for the Association with the Dial Plan Site."))
            m_DbFields.Add(New DBField(TableName, Fields.SiteDigits.ToString(), False, GetType(System.String), 20, , , , , "The digits of the site's numbers in the number plan."))

            Return m_DbFields
        End Function
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Removing a number plan cascades to its site associations, while the site link uses
            ' rule None for both delete and update.
            NumberPlanMain.RelateToDialPlanGuid(dsNew, TableName, Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID), System.Data.Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(NumberPlanSiteAssociation.Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
            'Sub called to create foreign key constraint
        End Sub
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Customize Table Constraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(NumberPlanSiteAssociation.Fields.GUID)})
            ' A site can be associated with a given number plan at most once; GUID is also unique
            ' on its own.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.NumberPlanGUID), Fn(Fields.SiteGUID)})
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#End Region
#End Region
#Region "IClsSiteAssociationSchema"

        ''' <summary>
        ''' NumberPlanGUID is reported as the record column and SiteGUID as the site column. Both
        ''' names come from the enum text, not from the field's PermName as Fn uses, so they agree
        ''' with Fn only while the two names are the same.
        ''' </summary>
        Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
            Get
                Return NumberPlanSiteAssociation.Fields.NumberPlanGUID.ToString()
            End Get
        End Property

        Public ReadOnly Property SiteGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
            Get
                Return NumberPlanSiteAssociation.Fields.SiteGUID.ToString()
            End Get
        End Property

#End Region

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Establishes the association between the Number Plan and the Site."
            End Get
        End Property
    End Class
End Namespace
