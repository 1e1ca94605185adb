' Defines a read-only database view of sets whose pending-scripts column is not null, with each
' set's primary number, port, connectivity location, building, site, switch and organisation
' names. GetFields builds the column list once and keeps it in a shared cache, which ViewFields,
' ViewFieldItem and Fn all read. CreateViewSelectQueryText walks that same list to write the
' SELECT clause, then appends the joins and the filter. Column lookups use the Fields member
' names, so the enum and the DBField view names must stay in step.
Imports System.ComponentModel
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View
        ''' <summary>
        ''' Sets with pending switch scripts, with their primary number, port, location, building,
        ''' site, switch and organisation names.
        ''' </summary>
        <Serializable(),
         System.Xml.Serialization.SoapType(),
         TypeConverter(GetType(TypeConverterGeneric(Of PendingScriptsSets))),
         DataObject(True)>
        Public Class PendingScriptsSets
            Implements IClsDatabaseView

            ''' <summary>
            ''' Builds a new MetaSchemaProperties on each call and adds SetManagement as its action
            ''' class.
            ''' </summary>
            Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

                Dim metaProps As New MetaSchemaProperties
                metaProps.ActionClass.Add("SetManagement")

                Return metaProps
            End Function

            ''' <summary>
            ''' The members are in the same order as the Add calls in GetFields, so the SELECT
            ''' columns come out in enum order. Adding a member without a matching DBField makes
            ''' ViewFieldItem fail for it.
            ''' </summary>
            Public Enum Fields
                GUID
                SiteGUID
                OrganizationGUID
                Building_Name
                Directory_Building_Name
                Floor
                Room
                Jack
                Primary_Number
                Port_Name
                SwitchGUID
                Site
                Switch_Name
                Organization_Name
                LastUpdatedActualDate
            End Enum

            ''' <summary>
            ''' Shared by every instance and filled on first use through ViewFields or
            ''' ViewFieldItem, so the collection is built once and then reused.
            ''' </summary>
            Private Shared m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' The lookup key is the Fields member name, so each DBField's NameInView must
                    ' match it.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn(Fields.Floor) gives "Floor". Fn(Fields.Floor, True) gives the view name, a dot,
            ''' then "Floor".
            ''' </summary>
            Default Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    ' For Fields.Primary_Number, s is the view-side name Primary_Number, not the
                    ' source column Directory_Number.
                    Dim s As String
                    s = ViewFieldItem(WhichField).NameInView
                    ' The prefix is this view's own name, not the source table, so the qualified
                    ' form is only meaningful to queries that select from this view.
                    If IncludeTableInName Then s = ViewName & "." & s
                    Return s
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are made only to read their table or view names and column
                    ' names for the query text.
                    Dim setMainTB As New SetMain
                    Dim setView As New PrimaryNumberOnSet
                    Dim portDetailTB As New PortDetail
                    Dim viewConnectivity As New Connectivity
                    Dim assignmentR As New Assignment
                    ' setMain2 is a second SetMain instance, so its TableName names the same table
                    ' as setMainTB.
                    Dim setMain2 As New SetMain

                    ' 1500 is only the starting capacity; the builder grows if the text is longer.
                    Dim query As New System.Text.StringBuilder(1500)

                    ' There is no TOP or ORDER BY, so row order is left to the database.
                    query.Append("SELECT ")
                    ' hasFields starts False, so the first column gets no leading comma and each
                    ' later one does.
                    Dim hasFields As Boolean
                    For Each field In ViewFields
                        If hasFields Then query.Append(",")
                        ' databaseType is passed through to each field, so the column text is
                        ' produced per database type.
                        query.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        hasFields = True
                    Next

                    ' The inner joins drop sets with no primary number row or no assignment. A set
                    ' with several assignment rows returns one row per assignment, since there is
                    ' no DISTINCT.
                    query.Append(FROM & setMainTB.TableName & INNERJOIN & setView.ViewName & [ON])
                    ' The primary-number view is matched on its GUID against the set's GUID,
                    ' giving at most one number per matching row.
                    query.Append(setMainTB.Fn(SetMain.Fields.GUID, True) & EQUAL & setView.Fn(PrimaryNumberOnSet.Fields.GUID, True))
                    query.Append(INNERJOIN & assignmentR.TableName & [ON] & setMainTB.Fn(SetMain.Fields.GUID, True) & EQUAL)
                    ' Left joins keep the set when its port, connectivity or building is missing.
                    ' Those columns then come back null.
                    query.Append(assignmentR.Fn(Assignment.Fields.SetGUID, True) & " LEFT OUTER JOIN " & portDetailTB.TableName & [ON])
                    ' The port is found through the set's own PortGUID, not through the
                    ' assignment.
                    query.Append(setMainTB.Fn(SetMain.Fields.PortGUID, True) & EQUAL & portDetailTB.Fn(PortDetail.Fields.GUID, True))
                    ' Connectivity hangs off the assignment and the building off connectivity, so
                    ' no connectivity also means no building.
                    query.Append(" LEFT OUTER JOIN " & viewConnectivity.ViewName & [ON] & assignmentR.Fn(Assignment.Fields.GUID, True))
                    ' Connectivity is keyed by assignment GUID, so each assignment row brings its
                    ' own floor, room and jack.
                    query.Append(EQUAL & viewConnectivity.Fn(Connectivity.Fields.AssignmentGUID, True) & " LEFT OUTER JOIN ")
                    Dim bldg = New Building
                    query.Append(bldg.TableName & [ON] & viewConnectivity.Fn(Connectivity.Fields.BuildingGUID, True) & EQUAL)
                    query.Append(bldg.Fn(Building.Fields.GUID, True))

                    Dim siteTB = New Site
                    ' Site, switch and organisation are optional too. A null or unmatched GUID
                    ' gives null names.
                    query.Append(SQLLeftOuterJoin(setMain2.TableName, setMain2.Fn(SetMain.Fields.SiteGUID), siteTB.TableName, siteTB.Fn(Site.Fields.GUID)))
                    Dim switchTB = New Switch
                    query.Append(SQLLeftOuterJoin(setMain2.TableName, setMain2.Fn(SetMain.Fields.SwitchGUID), switchTB.TableName, switchTB.Fn(Switch.Fields.GUID)))
                    Dim orgTB = New OrgData
                    query.Append(SQLLeftOuterJoin(setMain2.TableName, setMain2.Fn(SetMain.Fields.OrganizationGUID), orgTB.TableName, orgTB.Fn(OrgData.Fields.GUID)))

                    ' Any non-null value qualifies, including an empty one.
                    query.Append(WHERE & setMainTB.Fn(SetMain.Fields.PendingScripts, True) & " IS NOT NULL")
                    Return query.ToString
                End Get
            End Property


            ''' <summary>
            ''' Serves as both the DataFields and the ViewFields implementation, so the SELECT and
            ''' any field lookup share one collection.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' The order of the Add calls sets the SELECT column order.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim setMainTB = New SetMain
                Dim setView = New PrimaryNumberOnSet
                Dim portDetailTB = New PortDetail
                Dim viewConnectivity = New Connectivity
                Dim viewBuilding = New Building
                Dim siteTB = New Site
                Dim switchTB = New Switch
                Dim orgTB = New OrgData

                ' This local shadows the shared field, so the function always builds a fresh
                ' collection, and ViewFields is what stores it in the cache.
                Dim m_DbFields As New DBFieldCollection
                ' Each DBField takes the source table, the source column, the name used in this
                ' view and the value type. The view name is the Fields member text, which is what
                ' ViewFieldItem looks up.
                m_DbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                ' Site, organisation and switch GUIDs get a relationship object as a fifth
                ' argument; the other columns are plain values.
                m_DbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid), _
                    Site.GUIDRelationship(Nothing, False)))
                m_DbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(Guid), _
                    OrgData.GUIDRelationship(Nothing)))
                ' Building columns come through the left join, so they are null when the
                ' assignment has no connectivity row or no matching building.
                m_DbFields.Add(New DBField(viewBuilding.TableName, viewBuilding.Fn(Building.Fields.Building_Name), Fields.Building_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(viewBuilding.TableName, viewBuilding.Fn(Building.Fields.Directory_Building_Name), Fields.Directory_Building_Name.ToString, GetType(System.String)))

                ' Floor, Room and Jack are read from the Connectivity view and are null when no
                ' connectivity row matches the assignment.
                m_DbFields.Add(New DBField(viewConnectivity.ViewName, viewConnectivity.Fn(Connectivity.Fields.Floor), Fields.Floor.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(viewConnectivity.ViewName, viewConnectivity.Fn(Connectivity.Fields.Room), Fields.Room.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(viewConnectivity.ViewName, viewConnectivity.Fn(Connectivity.Fields.Jack), Fields.Jack.ToString, GetType(System.String)))
                ' The primary-number view's Directory_Number is exposed under the name
                ' Primary_Number.
                m_DbFields.Add(New DBField(setView.ViewName, setView.Fn(PrimaryNumberOnSet.Fields.Directory_Number), Fields.Primary_Number.ToString, GetType(System.String)))
                ' Port_Name is null when the set's PortGUID is null or matches no port.
                m_DbFields.Add(New DBField(portDetailTB.TableName, portDetailTB.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship(Nothing)))
                ' Site, switch and organisation names are null when the set's matching GUID is
                ' null or unmatched.
                m_DbFields.Add(New DBField(siteTB.TableName, siteTB.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(switchTB.TableName, switchTB.Fn(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(orgTB.TableName, orgTB.Fn(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString, GetType(System.String)))
                ' LastUpdatedActualDate is the only DateTime column; it comes from the set's own
                ' row.
                m_DbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.LastUpdatedActualDate), Fields.LastUpdatedActualDate.ToString, GetType(DateTime)))

                Return m_DbFields
            End Function

        End Class
    End Class
End Namespace
