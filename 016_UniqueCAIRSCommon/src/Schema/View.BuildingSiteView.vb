' Defines a view that pairs each building's GUID and name with its site name and site GUID,
' through an inner join from Building to Site. GetFields builds the four columns and ties SiteGUID
' to the Site relationship. The shared GUIDRelationship function describes this view as a
' relationship: GUID comes first, followed by the name and site columns. In generate mode it uses
' the Building table's relationship instead, so it never builds a view instance in that mode.
Imports Unique.CoreBase.Root.DAO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.SQLContracts

Namespace Schema
Partial Public Class View

    Partial Public Class BuildingSiteView
        Implements IClsDatabaseView

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Tags the view with the action class "Building", the same one used by the other building
        ''' views.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
            metaProp.ActionClass.Add("Building")
            Return metaProp
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim BuildingTbl As New Building
                Dim SiteTbl As New Site
                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                sb.Append(FROM)
                ' With an inner join, a building whose SiteGUID has no matching Site row does not
                ' appear in the view.
                sb.Append(ADOMod.SQLInnerJoin(BuildingTbl.TableName, BuildingTbl.Fn(Building.Fields.SiteGUID, False), SiteTbl.TableName, SiteTbl.Fn(Site.Fields.GUID, False), True, Nothing, False))
                Return sb.ToString
            End Get
        End Property

#Region "Column Names"
        Public Enum Fields
            GUID
            Building_Name
            Site
            SiteGUID
        End Enum

        ''' <summary>
        ''' Returns the alias alone; for example, Fn(Fields.SiteGUID) gives "SiteGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Builds the collection on first access and returns the cached object afterwards.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Writes m_DbFields directly and returns it, so calling it again replaces the cached
        ''' collection with a new one.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim BuildingTbl As New Building
            Dim SiteTbl As New Site

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(BuildingTbl.TableName, BuildingTbl.Fn(Building.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid), , DBField.SqlAggregateType.None))
            m_DbFields.Add(New DBField(BuildingTbl.TableName, BuildingTbl.Fn(Building.Fields.Building_Name), Fields.Building_Name.ToString, GetType(String), , DBField.SqlAggregateType.None))
            m_DbFields.Add(New DBField(SiteTbl.TableName, SiteTbl.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String), , DBField.SqlAggregateType.None))
            ' Only this column carries a relationship, linking SiteGUID to Site's GUID
            ' relationship. The other three pass none.
            m_DbFields.Add(New DBField(BuildingTbl.TableName, BuildingTbl.Fn(Building.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid), Site.GUIDRelationship, DBField.SqlAggregateType.None))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lookup by enum name works because every alias in GetFields is the member's own name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the name of the database view for this meta data class
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#Region "GUID Relationship"
        ''' <summary>
        ''' Generates a GUID schema relationship for this view
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' In generate mode this returns Building's relationship, with True passed, and skips
            ' building the view object.
            If MetaVariable.GenerateMode Then
                Return Schema.Building.GUIDRelationship(True)
            End If

            Dim viewSchema As New View.BuildingSiteView

            ' GUID is passed first, followed by Building_Name, Site and SiteGUID, all using this
            ' view's aliases.
            Dim r As New DBField.SchemaRelationship(viewSchema, Fields.GUID.ToString,
                                                    Fields.Building_Name.ToString, Fields.Site.ToString, Fields.SiteGUID.ToString)
            Return r
        End Function
#End Region
    End Class
End Class
End Namespace
