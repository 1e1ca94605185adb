' Describes a database view that pairs each station row with the address GUIDs it is associated
' with. GetFields maps station columns, plus one association column, onto view column names taken
' from the Fields enum. ViewFields builds that collection once and caches it in m_DbFields, which
' ViewFieldItem also reads. CreateViewSelectQueryText passes the cached collection to
' CreateSelectClause, then appends FROM and an inner join of the station table to the
' station-address association table. Fn and ViewName give the column and view names callers use to
' query the view.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class View
    Partial Public Class CALTETIXAddressStations
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Does no work; the field collection is only built on the first read of ViewFields.
        ''' </summary>
        Public Sub New()

        End Sub

#Region "GetMetaProperties"
        ''' <summary>
        ''' Permissions on both CALTETIXStation and CALTETIXAddress govern this view, because it exposes
        ''' columns from the station table and from the station-address association.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim m As New MetaSchemaProperties()
            m.ActionClass.Add(GetType(CALTETIXStation).Name)
            m.ActionClass.Add(GetType(CALTETIXAddress).Name)
            Return m
        End Function
#End Region

#Region "Fields"

#Region "GetFields"
        ''' <summary>
        ''' Each Add pairs a source column from QuerySchema with its view alias, which is the name
        ''' of the matching Fields member. ViewFieldItem later looks fields up by that same name.
        ''' The collection is handed to CreateSelectClause in the order built here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New QuerySchema
            Dim dbFields As New DBFieldCollection
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.GUID), Fields.CALTETIXStationGUID.ToString())
            ' The only column taken from the association table, so it has a source only because
            ' CreateViewSelectQueryText joins that table in.
            dbFields.Add(sch.schCaltetixStatAddrAssoc(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID), Fields.CALTETIXAddressGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIXDeviceGUID), Fields.CALTETIXDeviceGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.SwitchGUID), Fields.SwitchGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIX_Station_Name), Fields.CALTETIX_Station_Name.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIX_Port), Fields.CALTETIX_Port.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIXProfileGUID), Fields.CALTETIXProfileGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIXZoneGUID), Fields.CALTETIXZoneGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIXPickupGroupGUID), Fields.CALTETIXPickupGroupGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIXTelephonyAreaGUID), Fields.CALTETIXTelephonyAreaGUID.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIX_Station_In_Service), Fields.CALTETIX_Station_In_Service.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIX_Station_Drop_Loop_Current), Fields.CALTETIX_Station_Drop_Loop_Current.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIX_Station_Stutter_Dial_Tone), Fields.CALTETIX_Station_Stutter_Dial_Tone.ToString())
            dbFields.Add(sch.schCaltetixStation(CALTETIXStation.Fields.CALTETIX_Station_Hot_Desk_Enabled), Fields.CALTETIX_Station_Hot_Desk_Enabled.ToString())
            Return dbFields
        End Function
#End Region

#End Region

#Region "CreateViewSelectQueryText"
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schCaltetix As New QuerySchema
                Dim strBuilderSql As New System.Text.StringBuilder(1024)
                strBuilderSql.Append(CreateSelectClause(ViewFields, databaseType))  ' Always start with the select clause.
                strBuilderSql.Append(FROM)

                ' The join writer appends to the same builder, so its clause lands directly after
                ' FROM.
                Dim join As New DAOSqlJoin(strBuilderSql)

                ' Inner join on station GUID: a station with no address association is left out. A
                ' station linked to three addresses yields three rows that differ only in
                ' CALTETIXAddressGUID.
                join.AddInnerJoin(schCaltetix.schCaltetixStation.TableName, schCaltetix.schCaltetixStation.Fn(CALTETIXStation.Fields.GUID), schCaltetix.schCaltetixStatAddrAssoc.TableName, schCaltetix.schCaltetixStatAddrAssoc.Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXStationGUID))

                Return strBuilderSql.ToString()
            End Get
        End Property
#End Region

#Region "Fn"
        ''' <summary>
        ''' Returns the view column name, for example "CALTETIX_Port". With includeViewName set it is
        ''' prefixed with ViewNameShared and a dot.
        ''' </summary>
        ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property
#End Region

#Region "ViewFields"
        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built once per instance and reused; ViewFieldItem and the select text both read
                ' this cached collection.
                If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region

#Region "ViewFieldItem"
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' Every Fields member has a matching Add in GetFields, so each enum value finds an
                ' entry here.
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property
#End Region

#Region "ViewName"
        ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Member names are the view's column aliases, so renaming one renames the SQL column. A
        ''' new member needs its own Add in GetFields before ViewFieldItem can find it.
        ''' </summary>
        Public Enum Fields
            CALTETIXStationGUID
            CALTETIXAddressGUID
            CALTETIXDeviceGUID
            SwitchGUID
            CALTETIX_Station_Name
            CALTETIX_Port
            CALTETIXProfileGUID
            CALTETIXZoneGUID
            CALTETIXPickupGroupGUID
            CALTETIXTelephonyAreaGUID
            CALTETIX_Station_In_Service
            CALTETIX_Station_Drop_Loop_Current
            CALTETIX_Station_Stutter_Dial_Tone
            CALTETIX_Station_Hot_Desk_Enabled
        End Enum
    End Class
End Class
End Namespace
