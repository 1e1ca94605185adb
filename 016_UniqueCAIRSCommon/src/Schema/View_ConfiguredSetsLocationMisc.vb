' Defines the ConfiguredSetsLocationMisc view. It has the same columns, in the same order, as
' ConfiguredSetsLocation, followed by the twenty Set_Misc columns of SetMain. It also tags its
' metadata with the action class "SetManagement". CreateViewSelectQueryText builds the same
' SELECT, FROM and join chain and then calls this partial class's CreateOuterApply to add the
' subquery. As in the other view, First_Connection and First_Pair are bound to
' mc_ApplySubQueryName, so they resolve only through the subquery that CreateOuterApply appends
' under that alias.
Imports Unique.CoreBase.Root.DAOCore
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class View
        Partial Public Class ConfiguredSetsLocationMisc
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Returns a new metadata object on each call, holding the single action class
            ''' "SetManagement".
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim ret As New Meta.DBSchema.MetaSchemaProperties
                ret.ActionClass.Add("SetManagement")
                Return ret
            End Function

            ''' <summary>
            ''' Repeats the ConfiguredSetsLocation columns under this view's own enum names, then
            ''' adds Set_Misc_1 through Set_Misc_20. Each Add pairs a source field with the name of
            ''' the matching Fields enum member.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New QuerySchema
                Dim fields As New DBFieldCollection
                fields.Add(sch.SetMain(Schema.SetMain.Fields.GUID), View.ConfiguredSetsLocationMisc.Fields.GUID.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.SiteGUID), View.ConfiguredSetsLocationMisc.Fields.SiteGUID.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.OrganizationGUID), View.ConfiguredSetsLocationMisc.Fields.OrganizationGUID.ToString)
                fields.Add(sch.Building(Schema.Building.Fields.Building_Name), View.ConfiguredSetsLocationMisc.Fields.Building_Name.ToString)
                fields.Add(sch.Building(Schema.Building.Fields.Directory_Building_Name), View.ConfiguredSetsLocationMisc.Fields.Directory_Building_Name.ToString)
                fields.Add(sch.Connectivity.ViewFieldItem(View.Connectivity.Fields.Floor), View.ConfiguredSetsLocationMisc.Fields.Floor.ToString)
                fields.Add(sch.Connectivity.ViewFieldItem(View.Connectivity.Fields.Room), View.ConfiguredSetsLocationMisc.Fields.Room.ToString)
                fields.Add(sch.Connectivity.ViewFieldItem(View.Connectivity.Fields.Jack), View.ConfiguredSetsLocationMisc.Fields.Jack.ToString)
                ' These columns are bound to the OUTER APPLY alias and not to a table. They rely
                ' on the subquery naming its columns First_Connection and First_Pair.
                fields.Add(New DBField(mc_ApplySubQueryName, View.ConfiguredSetsLocationMisc.Fields.First_Connection.ToString, View.ConfiguredSetsLocationMisc.Fields.First_Connection.ToString, GetType(String)))
                fields.Add(New DBField(mc_ApplySubQueryName, View.ConfiguredSetsLocationMisc.Fields.First_Pair.ToString, View.ConfiguredSetsLocationMisc.Fields.First_Pair.ToString, GetType(Integer)))
                fields.Add(sch.PrimaryNumberOnSet.ViewFieldItem(View.PrimaryNumberOnSet.Fields.Directory_Number), View.ConfiguredSetsLocationMisc.Fields.Primary_Number.ToString)
                fields.Add(sch.PortDetail(Schema.PortDetail.Fields.Port_Name), View.ConfiguredSetsLocationMisc.Fields.Port_Name.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.SwitchGUID), View.ConfiguredSetsLocationMisc.Fields.SwitchGUID.ToString)
                fields.Add(sch.Site(Schema.Site.Fields.Site), View.ConfiguredSetsLocationMisc.Fields.Site.ToString)
                fields.Add(sch.Switch(Schema.Switch.Fields.Switch_Name), View.ConfiguredSetsLocationMisc.Fields.Switch_Name.ToString)
                fields.Add(sch.OrgData(Schema.OrgData.Fields.Organization_Name), View.ConfiguredSetsLocationMisc.Fields.Organization_Name.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Trouble_Restoration_Priority), View.ConfiguredSetsLocationMisc.Fields.Trouble_Restoration_Priority.ToString)
                fields.Add(sch.ERL(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension))
                ' The emergency location's building name is read through ERLBuildingTableAltName,
                ' the alias of the second Building join, so it does not pick up the connectivity
                ' building's name.
                fields.Add(New DBField(sch.ERLBuildingTableAltName, sch.Building.Fn(Schema.Building.Fields.Building_Name), Fn(View.ConfiguredSetsLocationMisc.Fields.Emergency_Location_Building), GetType(String)))
                fields.Add(sch.ERL(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Floor), Fn(View.ConfiguredSetsLocationMisc.Fields.Emergency_Location_Floor))
                fields.Add(sch.ERL(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Room), Fn(View.ConfiguredSetsLocationMisc.Fields.Emergency_Location_Room))
                ' The misc columns come straight from SetMain, which is already in the FROM
                ' clause, so they need no extra join.
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_1), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_1.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_2), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_2.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_3), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_3.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_4), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_4.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_5), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_5.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_6), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_6.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_7), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_7.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_8), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_8.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_9), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_9.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_10), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_10.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_11), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_11.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_12), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_12.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_13), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_13.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_14), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_14.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_15), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_15.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_16), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_16.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_17), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_17.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_18), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_18.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_19), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_19.ToString)
                fields.Add(sch.SetMain(Schema.SetMain.Fields.Set_Misc_20), View.ConfiguredSetsLocationMisc.Fields.Set_Misc_20.ToString)
                Return fields
            End Function

            ''' <summary>
            ''' Builds the same SQL as ConfiguredSetsLocation: select clause, FROM, joins, then the
            ''' OUTER APPLY. Only the select clause differs, because ViewFields also carries the
            ''' misc columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema
                    Dim str As New StringBuilder(1024)
                    str.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
                    str.Append(FROM)
                    Dim join As New DAOSqlJoin(str)
                    join.AddInnerJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.GUID), sch.PrimaryNumberOnSet.ViewName, sch.PrimaryNumberOnSet.Fn(View.PrimaryNumberOnSet.Fields.GUID), True)
                    ' These are inner joins, so a set without a primary-number row or an
                    ' assignment is dropped, and one with several assignments is repeated once per
                    ' assignment.
                    join.AddInnerJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.GUID), sch.Assignment.TableName, sch.Assignment.Fn(Schema.Assignment.Fields.SetGUID), False)
                    ' Left outer joins keep the set row when its related rows are missing; the
                    ' columns from those tables are then null.
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.PortGUID), sch.PortDetail.TableName, sch.PortDetail.Fn(Schema.PortDetail.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.Assignment.TableName, sch.Assignment.Fn(Schema.Assignment.Fields.GUID), sch.Connectivity.ViewName, sch.Connectivity.Fn(View.Connectivity.Fields.AssignmentGUID), False)
                    join.AddLeftOuterJoin(sch.Connectivity.ViewName, sch.Connectivity.Fn(View.Connectivity.Fields.BuildingGUID), sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Schema.Site.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.SwitchGUID), sch.Switch.TableName, sch.Switch.Fn(Schema.Switch.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.OrganizationGUID), sch.OrgData.TableName, sch.OrgData.Fn(Schema.OrgData.Fields.GUID), False)
                    join.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(Schema.SetMain.Fields.EmergencyResponseLocationGUID), sch.ERL.TableName, sch.ERL.Fn(Schema.BuildingEmergencyResponseLocation.Fields.GUID), False)
                    ' The second Building join takes ERLBuildingTableAltName as its alias, so it
                    ' does not clash with the connectivity Building join above.
                    join.AddLeftOuterJoin(sch.ERL.TableName, sch.ERL.Fn(Schema.BuildingEmergencyResponseLocation.Fields.BuildingGUID), sch.Building.TableName, sch.Building.Fn(Schema.Building.Fields.GUID), False, sch.ERLBuildingTableAltName)
                    ' Must run after the joins, since the subquery's WHERE refers to the
                    ' Assignment table joined above.
                    CreateOuterApply(join, str, sch, databaseType)
                    Return str.ToString
                End Get
            End Property

        End Class

    End Class
End Namespace
