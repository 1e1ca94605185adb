' Defines a database view that pairs preventive maintenance jobs with land radios and declares the
' names of its columns. GetFields builds the column list from a QuerySchema, drawing on five
' sources: the association, organization, radio type, building and radio tables. Each column is
' given the name of a member of the Fields enum. GetMetaProperties supplies the view's metadata
' separately. No state is shared between the two methods or kept between calls.
Imports Unique.CoreBase.Root.COREBASE
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CAIRS.Common.LNM.DAOs

Namespace Schema
	Partial Public Class View

		Partial Public Class PreventiveMaintenanceJobLandRadio
			Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' The parameterless constructor sets nothing, because every method here builds its
			''' result fresh on each call.
			''' </summary>
			Public Sub New()
			End Sub

			''' <summary>
			''' Metadata for this view, holding the single action class "WorkOrder".
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				' A new MetaSchemaProperties is created on every call, so a caller that adds to
				' the returned ActionClass list changes only its own copy.
				Dim newMeta As New Meta.DBSchema.MetaSchemaProperties
				newMeta.ActionClass.Add("WorkOrder")
				Return newMeta
			End Function

			''' <summary>
			''' Builds the column list. Each column appears under the Fields member passed as its
			''' alias, which can differ from the source column: Building_Name is exposed as Building
			''' and Radio_Type as RadioType.
			''' </summary>
			Private Function GetFields() As DBFieldCollection

				' One QuerySchema instance supplies every table item below, so all columns in the
				' returned collection refer to the same schema object.
				Dim schema As New QuerySchema
				' The view's GUID column is the association's LandRadioGuid, not the radio table's
				' own GUID; the job GUID follows on the next row.
				Dim coll As New DBFieldCollection

				'---------------------------------
				' assoc
				'---------------------------------
				coll.Add(schema.schAssoc.DBFieldItem(PreventiveMaintenanceJobLandRadioAssoc.Fields.LandRadioGuid), Fields.GUID.ToString)
				' Each alias is produced by calling ToString on an enum member, which yields the
				' member's name. For example, Fields.PreventiveMaintenanceJobGUID.ToString gives
				' "PreventiveMaintenanceJobGUID". Renaming a Fields member therefore renames the
				' column that callers see.
				coll.Add(schema.schAssoc.DBFieldItem(PreventiveMaintenanceJobLandRadioAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString)
				' Organization, radio type and building come from separate lookup tables, so the
				' query producing this view has to join each of them.
				coll.Add(schema.schOrg.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
                coll.Add(schema.schType.DBFieldItem(LandRadioType.Fields.Radio_Type), Fields.RadioType.ToString)

                coll.Add(schema.schBuild.DBFieldItem(Building.Fields.Building_Name), Fields.Building.ToString)

                ' The remaining columns come from the land radio table itself.
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Alternate_Location), Fields.Alternate_Location.ToString)
				' Entries keep the order in which they are added. This order matches the
				' declaration order of Fields, so the collection's position N holds the column
				' whose alias has enum value N.
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Asset_Type), Fields.Asset_Type.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Cage), Fields.Cage.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Classification_Code), Fields.Classification_Code.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Commodity_Code), Fields.Commodity_Code.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Condition), Fields.Condition.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.DoDAAC), Fields.DoDAAC.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Dra), Fields.Dra.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.PWCS_Equipment_Type), Fields.PWCS_Equipment_Type.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Frequency), Fields.Radio_Frequency.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Manufacturer), Fields.Radio_Manufacturer.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Memo), Fields.Radio_Memo.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Misc_1), Fields.Radio_Misc_1.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Misc_2), Fields.Radio_Misc_2.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Misc_3), Fields.Radio_Misc_3.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Misc_4), Fields.Radio_Misc_4.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Misc_5), Fields.Radio_Misc_5.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Model_Description), Fields.Radio_Model_Description.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Model_Number), Fields.Radio_Model_Number.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Network), Fields.Radio_Network.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Receive), Fields.Radio_Serial_Number.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_User_Email), Fields.Radio_Transmit.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_User_Name), Fields.Radio_User_Name.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_User_Phone), Fields.Radio_User_Phone.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Radio_Vehicle), Fields.Radio_Vehicle.ToString)
				coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Room), Fields.Room.ToString)
                coll.Add(schema.schRadio.DBFieldItem(LandRadio.Fields.Trunk_Capable), Fields.Trunk_Capable.ToString)
                

                ' The returned collection has 32 entries, one for each Fields member, and no alias
                ' appears twice. Adding a column takes both a new enum member and a matching Add
                ' call placed at the same position.
                Return coll

			End Function
            
            ''' <summary>
            ''' Member names serve as the column aliases built in GetFields. Their integer values
            ''' run from 0 to 31 in declaration order, so inserting a member in the middle shifts
            ''' the value of every member after it.
            ''' </summary>
            Public Enum Fields
                GUID
                PreventiveMaintenanceJobGUID
                Organization_Name
                RadioType
                Building
                Alternate_Location
                Asset_Type
                Cage
                Classification_Code
                Commodity_Code
                Condition
                DoDAAC
                Dra
                PWCS_Equipment_Type
                Radio_Frequency
                Radio_Manufacturer
                Radio_Memo
                Radio_Misc_1
                Radio_Misc_2
                Radio_Misc_3
                Radio_Misc_4
                Radio_Misc_5
                Radio_Model_Description
                Radio_Model_Number
                Radio_Network
                Radio_Serial_Number
                Radio_Transmit
                Radio_User_Name
                Radio_User_Phone
                Radio_Vehicle
                Room
                ''' <summary>
                ''' Trunk_Capable is the last member, with value 31, and is also the last column
                ''' added by GetFields.
                ''' </summary>
                Trunk_Capable
            End Enum
        End Class
    End Class
End Namespace
