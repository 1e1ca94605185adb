' Defines a view that lists each building with its site name, its building type and an optional
' switch name. The ViewSchema helper holds one instance of each table. GetFields uses it to map
' table columns to aliases taken from Fields, and CreateViewSelectQueryText uses it for the join
' conditions. As a result, the columns and the joins rely on the same table definitions.
' ViewFields builds the column collection once and caches it in m_DbFields. ViewFieldItem and the
' select clause both read from that cache.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.SQLContracts
Namespace Schema
Partial Public Class View

    Partial Public Class BuildingDisplayList
        Implements IClsDatabaseView

        Public Sub New()
        End Sub

#Region "Column Names"
        ''' <summary>
        ''' Member names become the view's column aliases and the keys for ViewFieldItem lookups.
        ''' </summary>
        Public Enum Fields
            GUID
            SiteGUID
            Site
            Building_Name
            Building_Type
            Description
            Directory_Building_Name
            Building_Misc_1
            Building_Misc_2
            Building_Misc_3
            Building_Misc_4
            Building_Misc_5
            Address_Line_1
            Address_Line_2
            Address_Line_3
            Address_Line_4
            City
            State
            County
            Country
            ZIP
            Area_or_Zone
            Latitude
            Longitude
            Elevation
            Switch_Name
        End Enum

        ''' <summary>
        ''' Returns the bare alias with no table or view prefix; for example, Fn(Fields.City) gives
        ''' "City".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Bundles the four source tables, so the field list and the join text are built from the
        ''' same set of schema objects.
        ''' </summary>
        Private Class ViewSchema
            Public Building As New Schema.Building
            Public BuildingType As New Schema.BuildingType
            Public Site As New Schema.Site
            Public [Switch] As New Schema.Switch
        End Class
#End Region
        ''' <summary>
        ''' Attaches the action class "Building" to this view's metadata.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
            metaProp.ActionClass.Add("Building")
            Return metaProp
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New System.Text.StringBuilder(1024)
                ' The select list comes from ViewFields, so any column added in GetFields shows up
                ' in the view text with no change here.
                sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                sb.Append(FROM)
                Dim s As New ViewSchema
                ' The join builder writes its output into sb, after the FROM keyword already
                ' there.
                Dim joins As New DAOSqlJoin(sb)
                ' Building joins BuildingType and Site as inner joins, so a building lacking a
                ' matching type or site row is left out of the view.
                joins.AddInnerJoin(s.Building.TableName, s.Building.Fn(Schema.Building.Fields.BuildingTypeGUID, False), s.BuildingType.TableName, s.BuildingType.Fn(Schema.BuildingType.Fields.GUID, False), True, Nothing, False)
                joins.AddInnerJoin(s.Building.TableName, s.Building.Fn(Schema.Building.Fields.SiteGUID, False), s.Site.TableName, s.Site.Fn(Schema.Site.Fields.GUID, False), False, Nothing, False)
                ' The switch join is a left outer join, so buildings with no switch still appear,
                ' with Switch_Name empty.
                joins.AddLeftOuterJoin(s.Building.TableName, s.Building.Fn(Schema.Building.Fields.SwitchGUID, False), s.Switch.TableName, s.Switch.Fn(Schema.Switch.Fields.GUID, False), False, Nothing, False)
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' The collection is built once per instance and reused, so later calls return the same
        ''' object.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Builds a new local collection and leaves caching to ViewFields. Each Add pairs a source
        ''' column, obtained by indexing a table object with its field enum, with the alias from
        ''' Fields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim s As New ViewSchema

            Dim m As New DBFieldCollection
            m.Add(s.Building(Schema.Building.Fields.GUID),
                  Fields.GUID.ToString)
            m.Add(s.Building(Schema.Building.Fields.SiteGUID),
                  Fields.SiteGUID.ToString)
            m.Add(s.Site(Schema.Site.Fields.Site),
                  Fields.Site.ToString)
            m.Add(s.Building(Schema.Building.Fields.Building_Name),
                  Fields.Building_Name.ToString)
            m.Add(s.BuildingType(Schema.BuildingType.Fields.Building_Type),
                  Fields.Building_Type.ToString)
            m.Add(s.Building(Schema.Building.Fields.Description),
                  Fields.Description.ToString)
            m.Add(s.Building(Schema.Building.Fields.Directory_Building_Name),
                  Fields.Directory_Building_Name.ToString)
            m.Add(s.Building(Schema.Building.Fields.Building_Misc_1),
                  Fields.Building_Misc_1.ToString)
            m.Add(s.Building(Schema.Building.Fields.Building_Misc_2),
                  Fields.Building_Misc_2.ToString)
            m.Add(s.Building(Schema.Building.Fields.Building_Misc_3),
                  Fields.Building_Misc_3.ToString)
            m.Add(s.Building(Schema.Building.Fields.Building_Misc_4),
                  Fields.Building_Misc_4.ToString)
            m.Add(s.Building(Schema.Building.Fields.Building_Misc_5),
                  Fields.Building_Misc_5.ToString)
            m.Add(s.Building(Schema.Building.Fields.Address_Line_1),
                  Fields.Address_Line_1.ToString)
            m.Add(s.Building(Schema.Building.Fields.Address_Line_2),
                  Fields.Address_Line_2.ToString)
            m.Add(s.Building(Schema.Building.Fields.Address_Line_3),
                  Fields.Address_Line_3.ToString)
            m.Add(s.Building(Schema.Building.Fields.Address_Line_4),
                  Fields.Address_Line_4.ToString)
            m.Add(s.Building(Schema.Building.Fields.City),
                  Fields.City.ToString)
            m.Add(s.Building(Schema.Building.Fields.State),
                  Fields.State.ToString)
            m.Add(s.Building(Schema.Building.Fields.County),
                  Fields.County.ToString)
            m.Add(s.Building(Schema.Building.Fields.Country),
                  Fields.Country.ToString)
            m.Add(s.Building(Schema.Building.Fields.ZIP),
                  Fields.ZIP.ToString)
            m.Add(s.Building(Schema.Building.Fields.Area_or_Zone),
                  Fields.Area_or_Zone.ToString)
            m.Add(s.Building(Schema.Building.Fields.Latitude),
                  Fields.Latitude.ToString)
            m.Add(s.Building(Schema.Building.Fields.Longitude),
                  Fields.Longitude.ToString)
            m.Add(s.Building(Schema.Building.Fields.Elevation),
                  Fields.Elevation.ToString)

            ' This column comes from the outer-joined Switch table, so it is the only one here
            ' that can be missing when the building has no switch.
            m.Add(s.Switch(Schema.Switch.Fields.Switch_Name),
                  Fields.Switch_Name.ToString)
            Return m
        End Function

        ''' <summary>
        ''' The lookup is by name; it returns the right column only because each alias added in
        ''' GetFields equals the enum member's name.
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
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Both interface members return the same shared name.
                Return ViewNameShared
            End Get
        End Property
    End Class
End Class
End Namespace
