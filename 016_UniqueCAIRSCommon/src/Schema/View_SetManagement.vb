' Builds the column list for the SetManagement view. Each entry ties a source table or view,
' supplied by a QuerySchema, and a source column to an output name and a .NET type. GetFields
' walks set, site, building, connectivity, organization, directory line, numbering, port, button,
' set type, switch, subscriber and emergency location sources, appending one DBField per output
' column. A few Byte-coded columns get a dropdown manager before they are added, and the GUID
' columns for line class and class of service or restriction carry a relationship to their lookup.
' The Fields enum is the shared vocabulary: its member names become column names through ToString
' or through this class's default indexer.
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class SetManagement
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Creates a fresh collection on every call, so each caller gets its own list of fields.
      ''' Inside the With block, every `.Site`, `.Building` and similar reference resolves against
      ''' one QuerySchema instance.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim dbFields As New DBFieldCollection
        ' QuerySchema supplies every table and view name used below, including
        ' ERLBuildingTableAltName, so all entries built from it share one naming scheme.
        Dim qs As New QuerySchema
        With qs
          ' The key column comes from the SetMain schema indexer as a ready-made field. Its output
          ' name is this class's default indexer for Fields.GUID, not Fields.GUID.ToString. The
          ' same two-argument Add form is used again for the TCO entry and for the emergency
          ' location floor and room.
          dbFields.Add(.SetMain(SetMain.Fields.GUID), Me(Fields.GUID))
          ' Each DBField below takes four values: the table or view name, the source column from
          ' that schema's Fn, the output name from the enum member's ToString, and the value type.
          ' Renaming an enum member therefore renames the view column; for example,
          ' Fields.SiteGUID yields "SiteGUID".
          dbFields.Add(New DBField(
            .Site.TableName, .Site.Fn(Site.Fields.GUID),
            Fields.SiteGUID.ToString, GetType(Guid)
          ))
          dbFields.Add(New DBField(
            .Site.TableName, .Site.Fn(Site.Fields.Site),
            Fields.Site.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Building.TableName, .Building.Fn(Building.Fields.Building_Name),
            Fields.Building.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Building.TableName, .Building.Fn(Building.Fields.Directory_Building_Name),
            Fields.Directory_Building_Name.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Building.TableName, .Building.Fn(Building.Fields.GUID),
            Fields.BuildingGUID.ToString, GetType(Guid)
          ))
          ' Location details below the building come from the Connectivity view, so these entries
          ' use its ViewName rather than a TableName.
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Floor),
            Fields.Floor.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Room),
            Fields.Room.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Jack),
            Fields.Jack.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Connectivity_Misc_1),
            Fields.Connectivity_Misc_1.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Connectivity_Misc_2),
            Fields.Connectivity_Misc_2.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Connectivity_Misc_3),
            Fields.Connectivity_Misc_3.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .Connectivity.ViewName, .Connectivity.Fn(View.Connectivity.Fields.Alternate_Location),
            Fields.Alternate_Location.ToString, GetType(String)
          ))

          ' Organization name, path and GUID are three output columns, all qualified by OrgData's
          ' table name.
          dbFields.Add(New DBField(
            .OrgData.TableName, .OrgData.Fn(OrgData.Fields.Organization_Name),
            Fields.Organization.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .OrgData.TableName, .OrgData.Fn(OrgData.Fields.Organization_Path),
            Fields.Organization_Path.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .OrgData.TableName, .OrgData.Fn(OrgData.Fields.GUID),
            Fields.OrganizationGUID.ToString, GetType(Guid)
          ))
          ' This entry is qualified by the view's own ViewName and uses the enum name as both
          ' source and output column. Subscriber, like the three Is... flags further down, is
          ' therefore a column the view itself exposes rather than one read through another
          ' schema's Fn.
          dbFields.Add(New DBField(
            ViewName, Fields.Subscriber.ToString,
            Fields.Subscriber.ToString, GetType(String)
          ))
          ' This entry is qualified by the DirectoryLine table, but the source column is the enum
          ' name Job_Description rather than a DirectoryLine.Fn lookup. The column in that table
          ' must be spelled exactly like the enum member.
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, Fields.Job_Description.ToString,
            Fields.Job_Description.ToString, GetType(String)
          ))
          ' There are two number columns. Primary_Number reads Directory_Number from the
          ' PrimaryNumberOnSet view, while Number reads the same-named column from
          ' NumberPlanListing, so only their source table or view tells them apart.
          dbFields.Add(New DBField(
            .PrimaryNumberOnSet.ViewName, .PrimaryNumberOnSet.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number),
            Fields.Primary_Number.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .NumberPlanListing.TableName, .NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number),
            Fields.Number.ToString, GetType(String)
          ))
          ' The five GUID columns from DirectoryLineProperties each pass a fifth argument: the
          ' GUIDRelationship of the matching lookup class. The lookups are line class code, class
          ' of service, class of service name, class of restriction and class of restriction name,
          ' and each links the stored GUID to that lookup.
          dbFields.Add(New DBField(
            .DirectoryLineProperties.TableName, .DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.LineClassCodeGUID),
            Fields.LineClassCodeGUID.ToString, GetType(Guid),
            SwitchLineClassCode.GUIDRelationship()
          ))
          dbFields.Add(New DBField(
            .DirectoryLineProperties.TableName, .DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID),
            Fields.SwitchClassOfServiceGUID.ToString, GetType(Guid),
            SwitchClassOfService.GUIDRelationship()
          ))
          dbFields.Add(New DBField(
            .DirectoryLineProperties.TableName, .DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.COSNameGUID),
            Fields.COSNameGUID.ToString, GetType(Guid),
            ClassOfServiceName.GUIDRelationship()
          ))
          dbFields.Add(New DBField(
            .DirectoryLineProperties.TableName, .DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID),
            Fields.SwitchClassOfRestrictionGUID.ToString, GetType(Guid),
            SwitchClassOfRestriction.GUIDRelationship()
          ))
          dbFields.Add(New DBField(
            .DirectoryLineProperties.TableName, .DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.CORNameGUID),
            Fields.CORNameGUID.ToString, GetType(Guid),
            ClassOfRestrictionName.GUIDRelationship()
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Office_Symbol),
            Fields.Office_Symbol.ToString, GetType(String)
          ))
          ' Output names differ from source names here: Port_Number reads PortDetail's Port_Name,
          ' and Set_Device below reads SetType's Set_Type_Name. Button_Number is typed Integer,
          ' unlike the string columns around it.
          dbFields.Add(New DBField(
            .PortDetail.TableName, .PortDetail.Fn(PortDetail.Fields.Port_Name),
            Fields.Port_Number.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetButton.TableName, .SetButton.Fn(SetButton.Fields.Button_Number),
            Fields.Button_Number.ToString, GetType(Integer)
          ))
          dbFields.Add(New DBField(
            .SetType.TableName, .SetType.Fn(SetType.Fields.Set_Type_Name),
            Fields.Set_Device.ToString, GetType(String)
          ))
          ' SwitchGUID and Switch both read from the Switch table. SwitchType further down also
          ' reads Switch_Type from that table, as a Byte with the switch-type dropdown.
          dbFields.Add(New DBField(
            .Switch.TableName, .Switch.Fn(Switch.Fields.GUID),
            Fields.SwitchGUID.ToString, GetType(Guid)
          ))
          dbFields.Add(New DBField(
            .Switch.TableName, .Switch.Fn(Switch.Fields.Switch_Name),
            Fields.Switch.ToString, GetType(String)
          ))
          ' Manufacturer, Device_Type, SwitchType and Publishing are typed Byte. Each is built
          ' into a local variable first so that a DropdownManager can be assigned before Add. The
          ' managers come from SetType, Switch and DirectoryLine.
          Dim manufacturerField As New DBField(
            .SetType.TableName, .SetType.Fn(SetType.Fields.Set_Manufacturer),
            Fields.Manufacturer.ToString, GetType(Byte)
          )
          manufacturerField.DropdownManager = SetType.DropdownManagerForSetManufacturerType()
          dbFields.Add(manufacturerField)

          ' Device_Type reads Set_Category from the same SetType table as Manufacturer, and each
          ' gets its own dropdown manager.
          Dim deviceTypeField As New DBField(
            .SetType.TableName, .SetType.Fn(SetType.Fields.Set_Category),
            Fields.Device_Type.ToString, GetType(Byte)
          )
          deviceTypeField.DropdownManager = SetType.DropdownManagerForSetCategory()
          dbFields.Add(deviceTypeField)

          Dim switchTypeField As New DBField(
            .Switch.TableName, .Switch.Fn(Switch.Fields.Switch_Type),
            Fields.SwitchType.ToString, GetType(Byte)
          )
          switchTypeField.DropdownManager = Switch.DropdownManagerForSwitchType()
          dbFields.Add(switchTypeField)

          ' Install_Date is the only DateTime column in the list.
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Install_Date),
            Fields.Install_Date.ToString, GetType(DateTime)
          ))
          ' Publishing follows the same build, assign, add pattern as Manufacturer, using the
          ' DirectoryLine publish status dropdown.
          Dim publishingField As New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Publishing),
            Fields.Publishing.ToString, GetType(Byte)
          )
          publishingField.DropdownManager = DirectoryLine.PublishStatusDropDown()
          dbFields.Add(publishingField)
          ' These three Boolean flags, like Subscriber, are qualified by this view's ViewName and
          ' use the enum name as the source column.
          dbFields.Add(New DBField(
            ViewName, Fields.IsMultiLineHuntMember.ToString,
            Fields.IsMultiLineHuntMember.ToString, GetType(Boolean)
          ))
          dbFields.Add(New DBField(
            ViewName, Fields.IsMultiLineHuntPrimary.ToString,
            Fields.IsMultiLineHuntPrimary.ToString, GetType(Boolean)
          ))
          dbFields.Add(New DBField(
            ViewName, Fields.IsSpeedDialGroup.ToString,
            Fields.IsSpeedDialGroup.ToString, GetType(Boolean)
          ))
          ' SubscriberGUID comes from SetMain. SubscriberTCOGUID, the next entry, reads
          ' TCOGuidResolved through FnAdditional because that column is listed under
          ' SubscribersTCOResolved.AdditionalFields rather than in its Fields enum.
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.SubscriberGUID),
            Fields.SubscriberGUID.ToString, GetType(Guid)
          ))
          dbFields.Add(New DBField(
            .SubscribersTCOResolved.ViewName, .SubscribersTCOResolved.FnAdditional(View.SubscribersTCOResolved.AdditionalFields.TCOGuidResolved),
            Fields.SubscriberTCOGUID.ToString, GetType(Guid)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Trouble_Restoration_Priority),
            Fields.Trouble_Restoration_Priority.ToString, GetType(String)
          ))
          ' Set_Misc_1 through Set_Misc_20 map one-to-one, as strings, from SetMain columns of the
          ' same names. Adding a twenty-first needs both a matching enum member and a matching
          ' SetMain field.
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_1),
            Fields.Set_Misc_1.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_2),
            Fields.Set_Misc_2.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_3),
            Fields.Set_Misc_3.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_4),
            Fields.Set_Misc_4.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_5),
            Fields.Set_Misc_5.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_6),
            Fields.Set_Misc_6.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_7),
            Fields.Set_Misc_7.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_8),
            Fields.Set_Misc_8.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_9),
            Fields.Set_Misc_9.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_10),
            Fields.Set_Misc_10.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_11),
            Fields.Set_Misc_11.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_12),
            Fields.Set_Misc_12.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_13),
            Fields.Set_Misc_13.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_14),
            Fields.Set_Misc_14.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_15),
            Fields.Set_Misc_15.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_16),
            Fields.Set_Misc_16.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_17),
            Fields.Set_Misc_17.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_18),
            Fields.Set_Misc_18.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_19),
            Fields.Set_Misc_19.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .SetMain.TableName, .SetMain.Fn(SetMain.Fields.Set_Misc_20),
            Fields.Set_Misc_20.ToString, GetType(String)
          ))
          ' TCOGuidResolved comes from OrgTCOAssoc's TCOGUID through the schema indexer and the
          ' two-argument Add, named with the enum ToString. It is separate from SubscriberTCOGUID
          ' above, which resolves through the subscriber view.
          dbFields.Add(
            .OrgTCOAssoc(OrgTCOAssoc.Fields.TCOGUID),
            Fields.TCOGuidResolved.ToString
          )
          ' ResourceManagerGUID is read from the Site table, so it follows the set's site rather
          ' than its building or organization.
          dbFields.Add(New DBField(
            .Site.TableName, .Site.Fn(Site.Fields.ResourceManagerGUID),
            Fields.ResourceManagerGUID.ToString, GetType(Guid)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Personnel),
            Fields.Personnel.ToString, GetType(String)
          ))
          ' Directory_Misc_1 through Directory_Misc_10 mirror the Set_Misc block but read from
          ' DirectoryLine.
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_1),
            Fields.Directory_Misc_1.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_2),
            Fields.Directory_Misc_2.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_3),
            Fields.Directory_Misc_3.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_4),
            Fields.Directory_Misc_4.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_5),
            Fields.Directory_Misc_5.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_6),
            Fields.Directory_Misc_6.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_7),
            Fields.Directory_Misc_7.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_8),
            Fields.Directory_Misc_8.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_9),
            Fields.Directory_Misc_9.ToString, GetType(String)
          ))
          dbFields.Add(New DBField(
            .DirectoryLine.TableName, .DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_10),
            Fields.Directory_Misc_10.ToString, GetType(String)
          ))
          ' The emergency location extension is added through the ERL indexer with no output name
          ' argument. The floor and room entries below, by contrast, pass a Me(...) value as the
          ' name.
          dbFields.Add(.ERL(BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension))
          ' Building_Name is used a second time here, qualified by ERLBuildingTableAltName instead
          ' of .Building.TableName. This keeps the emergency location building name distinct from
          ' the Building column added near the top.
          dbFields.Add(New DBField(
            .ERLBuildingTableAltName, .Building.Fn(Building.Fields.Building_Name),
            Me(Fields.Emergency_Location_Building), GetType(String)
          ))

          ' Floor and room for the emergency location come from the ERL schema. They are separate
          ' from the Connectivity Floor and Room columns earlier in the list.
          dbFields.Add(
            .ERL(BuildingEmergencyResponseLocation.Fields.Emergency_Location_Floor),
            Me(Fields.Emergency_Location_Floor)
          )
          dbFields.Add(
            .ERL(BuildingEmergencyResponseLocation.Fields.Emergency_Location_Room),
            Me(Fields.Emergency_Location_Room)
          )
        End With

        ' The returned collection follows the Fields enum order through Directory_Misc_10. The
        ' emergency location entries then come with the extension first, whereas the enum lists
        ' Emergency_Location_Extension last.
        Return dbFields
      End Function

        ''' <summary>
        ''' These are the output column names of the view. Each member's ToString is the alias
        ''' GetFields passes to DBField, so members are named exactly like the columns. Values are
        ''' implicit, starting at 0 for GUID, so inserting a member shifts the number of every
        ''' member after it.
        ''' </summary>
        Public Enum Fields
            GUID
            SiteGUID
            Site
            Building
            Directory_Building_Name
            BuildingGUID
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
            Alternate_Location
            Organization
            Organization_Path
            OrganizationGUID
            Subscriber
            Job_Description
            Primary_Number
            Number
            LineClassCodeGUID
            SwitchClassOfServiceGUID
            COSNameGUID
            SwitchClassOfRestrictionGUID
            CORNameGUID
            Office_Symbol
            Port_Number
            Button_Number
            Set_Device
            SwitchGUID
            Switch
            Manufacturer
            Device_Type
            SwitchType
            Install_Date
            Publishing
            IsMultiLineHuntMember
            IsMultiLineHuntPrimary
            IsSpeedDialGroup
            SubscriberGUID
            SubscriberTCOGUID
            Trouble_Restoration_Priority
            Set_Misc_1
            Set_Misc_2
            Set_Misc_3
            Set_Misc_4
            Set_Misc_5
            Set_Misc_6
            Set_Misc_7
            Set_Misc_8
            Set_Misc_9
            Set_Misc_10
            Set_Misc_11
            Set_Misc_12
            Set_Misc_13
            Set_Misc_14
            Set_Misc_15
            Set_Misc_16
            Set_Misc_17
            Set_Misc_18
            Set_Misc_19
            Set_Misc_20
            TCOGuidResolved
            ResourceManagerGUID
            Personnel
            Directory_Misc_1
            Directory_Misc_2
            Directory_Misc_3
            Directory_Misc_4
            Directory_Misc_5
            Directory_Misc_6
            Directory_Misc_7
            Directory_Misc_8
            Directory_Misc_9
            Directory_Misc_10
            Emergency_Location_Building
            Emergency_Location_Floor
            Emergency_Location_Room
            IsSubloaderScript
            IsHuntGroupScript
            IsHuntGroupMemberScript
            IsHuntGroup
            IsUseAsConfig
            Emergency_Location_Extension
        End Enum
    End Class

  End Class
End Namespace
