' Describes three database views used when syncing sets and buttons with a switch. Each view lists
' its columns as DBField entries that pair a source table and column with an alias named after a
' member of its Fields enum. Where GetFields is shown, it builds that list once into the cached
' m_DbFields, which ViewFields and ViewFieldItem then reuse. CreateViewSelectQueryText walks the
' same collection to write the SELECT list, so the column metadata and the generated SQL share one
' order. Lookups by enum depend on each alias being exactly the enum member's name.
Namespace Schema
Partial Public Class View

#Region " Class SwitchSyncSetDeviceList "

	''' <summary>Recursive query to find all entities in the device tree that have a settable (e.g. LED) Feature Key Map button.  Recurses through child devices until it reaches a device with settable LEDs.</summary>
	Partial Public Class SwitchSyncSetDeviceList
		Implements IClsDatabaseView, IClsDataDefinition

		''' <summary>
		''' Builds this view's column list from table helper instances, whose TableName and Fn
		''' supply the source names; each DBField also carries the alias from Fields and the .NET
		''' type the column is read as.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim dirLine As New DirectoryLine
			Dim numPlan As New NumberPlanListing
			Dim setMain As New SetMain
			Dim portDetailTable As New PortDetail
			Dim SetButtonTable As New SetButton
			Dim FeatureTable As New SwitchFeature
			Dim FeatureCodeTable As New SwitchFeatureCode
			Dim setButtonFeatures As New SetButtonFeatures
			Dim lineClassCode As New SwitchLineClassCode
			Dim fkm As New FeatureKeyMap
			Dim CPGM As New CallPickUpGroup
			Dim ICGRP As New IntercomGroup
			Dim ICGM As New IntercomGroupMember
			Dim DirLineProps As New DirectoryLineProperties
			Dim setTemplate As New SetTemplate

			' Assigns the cache directly, so a second call replaces the cached collection with a
			' fresh one instead of adding to the old one.
			m_DbFields = New DBFieldCollection()
			' ViewFieldItem finds entries by this third argument, so each alias string must match
			' its Fields member name exactly.
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString, GetType(Guid)))
			' Site, SetType and SetTemplate columns pass a relationship as a fifth argument,
			' unlike the plain columns around them; the SetType relationship is built with the
			' name Set_Type_Name.
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship()))
			m_DbFields.Add(New DBField(numPlan.TableName, numPlan.Fn(NumberPlanListing.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(portDetailTable.TableName, portDetailTable.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
			m_DbFields.Add(New DBField(numPlan.TableName, numPlan.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), Fields.PrimaryDirectoryLineListingGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(SetButtonTable.TableName, SetButtonTable.Fn(SetButton.Fields.SetGUID), Fields.SetGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.SetTypeGUID), Fields.SetTypeGUID.ToString, GetType(Guid), SetType.GUIDRelationship("Set_Type_Name")))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.SetTemplateGUID), Fields.SetTemplateGUID.ToString, GetType(Guid), SetTemplate.GUIDRelationShip))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.Set_Name_In_Switch), Fields.Set_Name_In_Switch.ToString, GetType(String)))
			' Card_Type and Button_Number are read as Byte, so values in these columns are
			' expected to fit 0 to 255.
			m_DbFields.Add(New DBField(portDetailTable.TableName, portDetailTable.Fn(PortDetail.Fields.Card_Type), Fields.Card_Type.ToString, GetType(Byte)))
			m_DbFields.Add(New DBField(SetButtonTable.TableName, SetButtonTable.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(Byte)))
			m_DbFields.Add(New DBField(FeatureTable.TableName, FeatureTable.Fn(SwitchFeature.Fields.Feature_Name), Fields.Feature_Name.ToString, GetType(String)))
			m_DbFields.Add(New DBField(FeatureCodeTable.TableName, FeatureCodeTable.Fn(SwitchFeatureCode.Fields.Manufacturer_Feature_Name), Fields.Manufacturer_Feature_Name.ToString, GetType(String)))
			m_DbFields.Add(New DBField(setButtonFeatures.TableName, setButtonFeatures.Fn(SetButtonFeatures.Fields.Switch_Feature_Text), Fields.Switch_Feature_Text.ToString, GetType(String)))
			' The column Feature_Category is exposed under the alias Category, so callers ask for
			' Fields.Category rather than the column's own name.
			m_DbFields.Add(New DBField(FeatureCodeTable.TableName, FeatureCodeTable.Fn(SwitchFeatureCode.Fields.Feature_Category), Fields.Category.ToString, GetType(Byte)))
			m_DbFields.Add(New DBField(lineClassCode.TableName, lineClassCode.Fn(SwitchLineClassCode.Fields.Line_Class_Code), Fields.Line_Class_Code.ToString, GetType(String)))
			' Feature_Key_Map is exposed under the alias FKMName.
			m_DbFields.Add(New DBField(fkm.TableName, fkm.Fn(FeatureKeyMap.Fields.Feature_Key_Map), Fields.FKMName.ToString, GetType(String)))
			m_DbFields.Add(New DBField(CPGM.TableName, CPGM.Fn(CallPickUpGroup.Fields.Call_Pickup_Name), Fields.CallPickUp_GroupName.ToString, GetType(String)))
			m_DbFields.Add(New DBField(ICGRP.TableName, ICGRP.Fn(IntercomGroup.Fields.Intercom_Name), Fields.Intercom_GroupName.ToString, GetType(String)))
			m_DbFields.Add(New DBField(ICGM.TableName, ICGM.Fn(IntercomGroupMember.Fields.Intercom_Address), Fields.Intercom_Address.ToString, GetType(Byte)))
			m_DbFields.Add(New DBField(DirLineProps.TableName, DirLineProps.Fn(DirectoryLineProperties.Fields.CXGRP), Fields.CXGRP.ToString, GetType(String)))
			' RAX is read as Int32, while the other numeric columns in this list are read as Byte.
			m_DbFields.Add(New DBField(DirLineProps.TableName, DirLineProps.Fn(DirectoryLineProperties.Fields.RAX), Fields.RAX.ToString, GetType(Int32)))
			' Set attributes the switch reports, named by the client's ConfiguredSetImport.
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.FAC), Fields.FAC.ToString, GetType(String)))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.UserProfileClassOfService), Fields.UserProfileClassOfService.ToString, GetType(String)))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.CRV), Fields.CRV.ToString, GetType(String)))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.SWVER), Fields.SWVER.ToString, GetType(String)))
			m_DbFields.Add(New DBField(setMain.TableName, setMain.Fn(SetMain.Fields.SYSVER), Fields.SYSVER.ToString, GetType(String)))

			Return m_DbFields
		End Function

		''' <summary>
		''' Fills the cache through ViewFields when it is still Nothing, then looks up the enum
		''' member's name; the lookup can only find aliases that GetFields added.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' One property answers both interfaces, so the table-or-view name and the view name are
		''' always the same shared value.
		''' </summary>
		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
	End Class

#End Region

#Region " Class SwitchSyncSetDeviceButtonList "

	''' <summary>Query to get a list of all programmed/assigned buttons associated directly with a switch device. </summary>
	Partial Public Class SwitchSyncSetDeviceButtonList
		Implements IClsDatabaseView, IClsDataDefinition

		''' <summary>
		''' Tags the view with the Switch action class; nothing else is set on the new properties
		''' object.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim properties As New Meta.DBSchema.MetaSchemaProperties
			properties.ActionClass.Add("Switch")
			Return properties
		End Function

		''' <summary>
		''' Produces the full SELECT text for the button list for the given database type, starting
		''' from set buttons and reaching their directory number, line properties and optional
		''' pickup group.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim CPGM As New CallPickUpGroup
				' Named setMain but holds a SetButton helper; the query's base table is the set
				' button table.
				Dim setMain As New SetButton
				Dim dirLine As New DirectoryLine
				Dim numPlan As New NumberPlanListing
				Dim cpgMember As New CallPickUpGroupMember
				Dim dirLineProp As New DirectoryLineProperties
				Dim fld As DBField
				' bFirstOne starts False, so no comma comes before the first field: fields A, B
				' and C give SELECT A,B,C.
				Dim bFirstOne As Boolean
				Dim sql As New System.Text.StringBuilder(1500)

				sql.Append("SELECT ")
				For Each fld In ViewFields
					If bFirstOne = True Then
						sql.Append(",")
					End If
					sql.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					bFirstOne = True
				Next

				' Set buttons are tied to their directory line, number plan listing and line
				' properties by inner joins, so a button that lacks any of these rows drops out of
				' the view.
				sql.Append(FROM)
				sql.Append(setMain.TableName)
				sql.Append(INNERJOIN)
				sql.Append(dirLine.TableName)
				sql.Append([ON])
				sql.Append(setMain.Fn(SetButton.Fields.GUID, True))
				sql.Append("=")
				sql.Append(dirLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))

				sql.Append(INNERJOIN)
				sql.Append(numPlan.TableName)
				sql.Append([ON])
				sql.Append(dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
				sql.Append("=")
				sql.Append(numPlan.Fn(NumberPlanListing.Fields.GUID, True))

				sql.Append(INNERJOIN)
				sql.Append(dirLineProp.TableName)
				sql.Append([ON])
				sql.Append(dirLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
				sql.Append("=")
				sql.Append(dirLineProp.Fn(DirectoryLineProperties.Fields.GUID, True))
				'Build the outer joins
				sql.Append(" LEFT OUTER JOIN ")
				' The pickup group and its member table are inner-joined to each other first, and
				' the later ON attaches that pair to the button. A button in no pickup group still
				' appears, with a null group name.
				sql.Append(CPGM.TableName)
				sql.Append(INNERJOIN)
				sql.Append(cpgMember.TableName)
				sql.Append([ON])
				sql.Append(CPGM.Fn(CallPickUpGroup.Fields.GUID, True))
				sql.Append("=")
				sql.Append(cpgMember.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID, True))

				' This ON closes the left outer join opened above by matching the member's
				' SetButtonGUID to the button's GUID.
				sql.Append([ON])
				sql.Append(setMain.Fn(SetButton.Fields.GUID, True))
				sql.Append("=")
				sql.Append(cpgMember.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True))

				Return sql.ToString
			End Get
		End Property

		''' <summary>Makes it more efficient to build Where statements using the field names in the view.</summary>
		''' <param name="whichField"></param>
		''' <returns></returns>
		Public ReadOnly Property Fn(whichField As Fields) As String
			Get
				' Returns only the alias, with no view prefix: Fn(Fields.Ring_Type) gives
				' Ring_Type.
				Return whichField.ToString
			End Get
		End Property

		''' <summary>
		''' Builds the field list on first access and reuses it afterwards;
		''' CreateViewSelectQueryText and ViewFieldItem both read the columns through here.
		''' </summary>
		Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary> Creates a collection of DBFields that are in this view.</summary>
		''' <returns>Collection of fields</returns>
		Private Function GetFields() As DBFieldCollection

			Dim CPGM As New CallPickUpGroup
			Dim setButton As New SetButton
			Dim dirLine As New DirectoryLine
			Dim numPlan As New NumberPlanListing
			Dim DirLineProps As New DirectoryLineProperties

			m_DbFields = New DBFieldCollection()
			' The order of these Add calls sets the column order of the generated SELECT, because
			' CreateViewSelectQueryText iterates this collection.
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString, GetType(Guid)))
			' Here the column PrimaryDirectoryLineListingGUID is aliased
			' PrimaryDirectoryLineListing, without the GUID suffix the set device list uses.
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), Fields.PrimaryDirectoryLineListing.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(numPlan.TableName, numPlan.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
			m_DbFields.Add(New DBField(setButton.TableName, setButton.Fn(SetButton.Fields.SetGUID), Fields.SetGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(dirLine.TableName, dirLine.Fn(DirectoryLine.Fields.Call_Appearance_Number), Fields.Call_Appearance_Number.ToString, GetType(Byte)))
			m_DbFields.Add(New DBField(setButton.TableName, setButton.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(Byte)))
			' The group name comes from the left-joined pickup group, so it is null for buttons
			' that belong to no group.
			m_DbFields.Add(New DBField(CPGM.TableName, CPGM.Fn(CallPickUpGroup.Fields.Call_Pickup_Name), Fields.CallPickUp_GroupName.ToString, GetType(String)))
			' Ring_Type comes from the inner-joined line properties, so every row that survives
			' the joins has a properties row behind it.
			m_DbFields.Add(New DBField(DirLineProps.TableName, DirLineProps.Fn((DirectoryLineProperties.Fields.Ring_Type)), Fields.Ring_Type.ToString, GetType(String)))

			Return m_DbFields
		End Function

		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		''' <summary>
		''' Member names double as view column aliases through ToString; GetFields here adds only
		''' the first nine members, DirectoryLineGUID through Ring_Type.
		''' </summary>
		Public Enum Fields
		    DirectoryLineGUID
		    NumberPlanListingGUID
		    PrimaryDirectoryLineListing
		    Directory_Number
		    SetGUID
		    Call_Appearance_Number
		    Button_Number
		    CallPickUp_GroupName
		    Ring_Type
		    SetDeviceButtonSetting
		    SetDevice
		    ButtonLayout
		    AssignmentDescription
		    PageVariant
		    Comment
		    SiteText
		    ButtonCount
		End Enum
	End Class
#End Region

#Region " Class SwitchSyncNSetMain "

	''' <summary>Set Main-Query</summary>
	Partial Public Class SwitchSyncNSetMain
		Implements IClsDatabaseView, IClsDataDefinition

		''' <summary>
		''' Tags this view with the Switch action class, in the same way as the button list view.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim properties As New Meta.DBSchema.MetaSchemaProperties
			properties.ActionClass.Add("Switch")
			Return properties
		End Function

		''' <summary>
		''' Produces the SELECT text for the set main view: directory numbers and line properties on
		''' one side, and sets with their type, key map, port and buttons on the other, linked
		''' through the button.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim setType As New SetType
				Dim setMain As New SetMain
				Dim FKM As New FeatureKeyMap
				Dim portTable As New PortDetail
				Dim setButtons As New SetButton
				Dim numPlan As New NumberPlanListing
				Dim dirLine As New DirectoryLine
				Dim dirLineProp As New DirectoryLineProperties
				Dim lineClassCode As New SwitchLineClassCode
				Dim fld As DBField
				Dim bFirstOne As Boolean
				Dim sql As New System.Text.StringBuilder(1500)

				sql.Append("SELECT ")
				For Each fld In ViewFields
					If bFirstOne = True Then
						sql.Append(",")
					End If
					sql.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					bFirstOne = True
				Next

				sql.Append(FROM)
				' The query starts from number plan listings and uses inner joins to reach their
				' directory lines and line properties.
				sql.Append(numPlan.TableName)
				sql.Append(INNERJOIN)
				sql.Append(dirLine.TableName)
				sql.Append([ON])
				sql.Append(numPlan.Fn(NumberPlanListing.Fields.GUID, True))
				sql.Append("=")
				sql.Append(dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))

				sql.Append(INNERJOIN)
				sql.Append(dirLineProp.TableName)
				sql.Append([ON])
				sql.Append(dirLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
				sql.Append("=")
				sql.Append(dirLineProp.Fn(DirectoryLineProperties.Fields.GUID, True))

				'Build the outer joins
				sql.Append(RIGHTOUTERJOIN)
				' The right outer join keeps every row of the set-side group built next, so a
				' button with no directory line still appears, with its directory and number
				' columns null.
				sql.Append(setType.TableName)
				sql.Append(INNERJOIN)
				' Set types join to sets by an inner join, so only sets whose SetTypeGUID matches
				' a type enter the set-side group.
				sql.Append(setMain.TableName)
				sql.Append([ON])
				sql.Append(setType.Fn(SetType.Fields.GUID, True))
				sql.Append("=")
				sql.Append(setMain.Fn(SetMain.Fields.SetTypeGUID, True))

				sql.Append(" LEFT OUTER JOIN ")
				' The feature key map and the port are optional: a set with neither still yields a
				' row, with those columns null.
				sql.Append(FKM.TableName)
				sql.Append([ON])
				sql.Append(setMain.Fn(SetMain.Fields.FeatureKeyMapGUID, True))
				sql.Append("=")
				sql.Append(FKM.Fn(FeatureKeyMap.Fields.GUID, True))

				sql.Append(" LEFT OUTER JOIN ")
				sql.Append(portTable.TableName)
				sql.Append([ON])
				sql.Append(setMain.Fn(SetMain.Fields.PortGUID, True))
				sql.Append("=")
				sql.Append(portTable.Fn(PortDetail.Fields.GUID, True))

				sql.Append(RIGHTOUTERJOIN)
				' This right outer join keeps every set button even when no set row matches its
				' SetGUID; the set, type, key map and port columns are then null.
				sql.Append(setButtons.TableName)
				sql.Append([ON])
				sql.Append(setMain.Fn(SetMain.Fields.GUID, True))
				sql.Append("=")
				sql.Append(setButtons.Fn(SetButton.Fields.SetGUID, True))

				' Closes the right outer join opened after the properties join by linking a
				' directory line to its button through SetButtonGUID.
				sql.Append([ON])
				sql.Append(dirLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))
				sql.Append("=")
				sql.Append(setButtons.Fn(SetButton.Fields.GUID, True))

				Return sql.ToString
			End Get
		End Property

		''' <summary>Makes it more efficient to build Where statements using the field names in the view.</summary>
		''' <param name="WhichField"></param>
		''' <returns></returns>
		Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				' The result starts as the bare member name; with IncludeTableInName True it
				' becomes ViewName, a dot and the member name, which suits WHERE clauses over this
				' view.
				Dim Answer As String = WhichField.ToString
				If IncludeTableInName = True Then
					Answer = ViewName & "." & Answer
				End If

				Return Answer
			End Get
		End Property

		Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' Builds the field list on first access and caches it in m_DbFields, so the SELECT
				' builder and later callers all see the same collection.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
	End Class

#End Region

End Class
End Namespace
