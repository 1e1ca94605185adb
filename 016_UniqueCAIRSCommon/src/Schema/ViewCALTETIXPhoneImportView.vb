' Defines several database views nested in the partial Schema.View class, each pairing a column
' list with the SQL text that produces those columns. For each view, GetFields builds a
' DBFieldCollection from QuerySchema table fields, and ViewFields caches that collection in
' m_DbFields on first use. CreateViewSelectQueryText reads ViewFields for the select clause,
' appends FROM, and then lets a DAOSqlJoin write the joins into the same StringBuilder.
' ViewFieldItem and Fn both key on Fields enum names, so each enum must stay in step with the
' names passed to Add. StandardSetPrimaryNumber shows only its column building, which first points
' cross and button tables at outer query aliases.
Option Explicit On
Option Strict On

Imports System.Text
Imports System.Collections.Generic

Imports Unique.Utilities
Imports Unique.CoreBase.Root.WebUtilities
Imports Unique.CAIRS.Common.ProgressReporting
Imports Unique.CoreBase.Root
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore

Imports Unique.Meta

Namespace Schema
Partial Public Class View

#Region " View Classes "
    ''' <summary>
    ''' Provides connection to UI elements for a given view.
    ''' </summary>
	Partial Public Class CALTETIXPhoneImportView
	  Implements IClsDatabaseView
	  Implements Utilities.IClsDataDefinition

#Region " Public Methods "

		''' <summary>
		''' Each Add stores a source table field under the name of a Fields enum member.
		''' ViewFieldItem looks up that same name, so renaming an enum member or an Add key breaks
		''' the other side.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim objSchema As New QuerySchema
			Dim dbFields As New DBFieldCollection

			' GUID is the set device key, not a key of this view. The inner joins multiply rows
			' per button and per station, so the same GUID can appear on many rows.
			dbFields.Add(objSchema.StandardSetDevice(StandardSetDevice.Fields.GUID), Fields.GUID.ToString)
			dbFields.Add(objSchema.StandardSetTemplate(StandardSetTemplate.Fields.Set_Template_Name), Fields.Set_Template_Name.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Number), Fields.Standard_Directory_Number.ToString)
			' MAC_Address and CALTETIX_Device_Name come from the CALTETIX device, which is reached
			' through the station chain, not from the standard set device table.
			dbFields.Add(objSchema.CALTETIXDevice(CALTETIXDevice.Fields.MAC_Address), Fields.MAC_Address.ToString)
			dbFields.Add(objSchema.StandardButton(StandardButton.Fields.Button_Number), Fields.Button_Number.ToString)
			dbFields.Add(objSchema.StandardButton(StandardButton.Fields.Is_Primary), Fields.Is_Primary.ToString)
			' The three address name columns exist only through the button to association to
			' address chain built in CreateViewSelectQueryText.
			dbFields.Add(objSchema.CALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_First_Name), Fields.CALTETIX_Address_First_Name.ToString)
			dbFields.Add(objSchema.CALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Last_Name), Fields.CALTETIX_Address_Last_Name.ToString)
			dbFields.Add(objSchema.CALTETIXAddress(CALTETIXAddress.Fields.CALTETIX_Address_Mailbox_Name), Fields.CALTETIX_Address_Mailbox_Name.ToString)
			dbFields.Add(objSchema.CALTETIXStation(CALTETIXStation.Fields.CALTETIX_Port), Fields.CALTETIX_Port.ToString)
			dbFields.Add(objSchema.CALTETIXStation(CALTETIXStation.Fields.CALTETIX_Station_Name), Fields.CALTETIX_Station_Name.ToString)
			dbFields.Add(objSchema.CALTETIXDevice(CALTETIXDevice.Fields.CALTETIX_Device_Name), Fields.CALTETIX_Device_Name.ToString)

			Return dbFields
		End Function

		''' <summary>
		''' Reading Me.ViewFields here triggers the lazy GetFields build. The select clause must be
		''' written before FROM, and the joins after it, because DAOSqlJoin appends to this same
		''' StringBuilder.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim objSchema As New QuerySchema
				Dim sql As New StringBuilder(1024)

				sql.Append(CreateSelectClause(Me.ViewFields, databaseType))

				sql.Append(FROM)

				Dim objJoin As New DAOSqlJoin(sql)

				' Every join in this view is an inner join. A set device missing any link in the
				' chain has no row in the import view: no button, no directory number, no CALTETIX
				' button association, no address, no station or no CALTETIX device. The True flag is
				' passed only on the first join after FROM; the later joins chain onto tables
				' already joined.
				objJoin.AddInnerJoin(objSchema.StandardSetDevice.TableName, objSchema.StandardSetDevice.Fn(StandardSetDevice.Fields.GUID),
														 objSchema.StandardButton.TableName, objSchema.StandardButton.Fn(StandardButton.Fields.StandardSetDeviceGUID),
														 True)

				' The template hangs directly off the set device, not off the button chain, so it
				' adds one condition per row without multiplying rows, as long as each template
				' GUID matches one template row.
				objJoin.AddInnerJoin(objSchema.StandardSetDevice.TableName, objSchema.StandardSetDevice.Fn(StandardSetDevice.Fields.StandardSetTemplateGUID),
									objSchema.StandardSetTemplate.TableName, objSchema.StandardSetTemplate.Fn(StandardSetTemplate.Fields.GUID))

				objJoin.AddInnerJoin(objSchema.StandardButton.TableName, objSchema.StandardButton.Fn(StandardButton.Fields.StandardDirectoryGUID),
														 objSchema.StandardDirectory.TableName, objSchema.StandardDirectory.Fn(StandardDirectory.Fields.GUID))

				' The button branch runs from the button through the CALTETIX button association
				' to the station address association, then to the address. Each step narrows rows
				' to buttons that have a full address link.
				objJoin.AddInnerJoin(objSchema.StandardButton.TableName, objSchema.StandardButton.Fn(StandardButton.Fields.GUID),
														 objSchema.CALTETIXButtonAssoc.TableName, objSchema.CALTETIXButtonAssoc.Fn(StandardButtonCALTETIXStationAddressAssoc.Fields.StandardButtonGUID))

				objJoin.AddInnerJoin(objSchema.CALTETIXButtonAssoc.TableName, objSchema.CALTETIXButtonAssoc.Fn(StandardButtonCALTETIXStationAddressAssoc.Fields.CALTETIXStationAddressGUID),
														objSchema.CALTETIXStationAddressAssoc.TableName, objSchema.CALTETIXStationAddressAssoc.Fn(CALTETIXStationAddressAssoc.Fields.GUID))

				objJoin.AddInnerJoin(objSchema.CALTETIXStationAddressAssoc.TableName, objSchema.CALTETIXStationAddressAssoc.Fn(CALTETIXStationAddressAssoc.Fields.CALTETIXAddressGUID),
														objSchema.CALTETIXAddress.TableName, objSchema.CALTETIXAddress.Fn(CALTETIXAddress.Fields.GUID))

				' The station branch starts again from the set device and never links to the
				' button branch. A device with 2 addressed buttons and 1 station gives 2 rows;
				' with 2 stations it gives 2 × 2 = 4 rows, pairing every button with every
				' station.
				objJoin.AddInnerJoin(objSchema.StandardSetDevice.TableName, objSchema.StandardSetDevice.Fn(StandardSetDevice.Fields.GUID),
														 objSchema.CALTETIXStationAssoc.TableName, objSchema.CALTETIXStationAssoc.Fn(StandardSetCALTETIXStationAssoc.Fields.StandardSetDeviceGUID))

				objJoin.AddInnerJoin(objSchema.CALTETIXStationAssoc.TableName, objSchema.CALTETIXStationAssoc.Fn(StandardSetCALTETIXStationAssoc.Fields.CALTETIXStationGUID),
														objSchema.CALTETIXStation.TableName, objSchema.CALTETIXStation.Fn(CALTETIXStation.Fields.GUID))

				' The device name and MAC come from the device referenced by the station's
				' CALTETIXDeviceGUID, so a station without a matching device removes its rows.
				objJoin.AddInnerJoin(objSchema.CALTETIXStation.TableName, objSchema.CALTETIXStation.Fn(CALTETIXStation.Fields.CALTETIXDeviceGUID),
														objSchema.CALTETIXDevice.TableName, objSchema.CALTETIXDevice.Fn(CALTETIXDevice.Fields.GUID))


				' The text ends after the last join; no WHERE or ORDER BY clause is added here.
				Return sql.ToString()

			End Get
		End Property

		''' <summary>
		''' Returns the view column name, for example "Button_Number", or
		''' "CALTETIXPhoneImportView.Button_Number" when includeViewName is True. The prefix is fixed
		''' text and must match the view name if either changes.
		''' </summary>
		Public ReadOnly Overloads Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "CALTETIXPhoneImportView." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Per instance cache of the column collection. It is Nothing until the first ViewFields
		''' read, and afterwards every caller of this instance shares the same collection object.
		''' </summary>
		Private m_DbFields As DBFieldCollection

	  ''' <summary>
	  ''' One property implements both DataFields and ViewFields, so both interfaces see the same
	  ''' cached collection.
	  ''' </summary>
	  Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Retrieves specfic Database Field from ViewFields.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' ViewFields is called only to force the lazy build. After that, the field is
				' found by its enum name.
				If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
				' If the indexer returns Nothing, DirectCast returns Nothing. If the stored item
				' is not a DBField, DirectCast throws InvalidCastException.
				Return DirectCast(m_DbFields(whichField.ToString), DBField)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

      ''' <summary>
      ''' Member names double as column names in the query and as keys in ViewFields, so renaming
      ''' one renames the view column.
      ''' </summary>
      Public Enum Fields
          GUID
          Set_Template_Name
          Standard_Directory_Number
          MAC_Address
          Button_Number
          Is_Primary
          CALTETIX_Address_First_Name
          CALTETIX_Address_Last_Name
          CALTETIX_Address_Mailbox_Name
          CALTETIX_Port
          CALTETIX_Station_Name
          CALTETIX_Device_Name
      End Enum
  End Class

#Region " CALTETIXUserWithAddressAssoc "
	Partial Public Class CALTETIXUserWithAddressAssoc
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

#Region " Constructors "
		Public Sub New()
			MyBase.New()
		End Sub

#End Region

#Region " Metadata "
		''' <summary>
		''' Returns the action class names as plain strings; nothing here checks that the names
		''' match existing types.
		''' </summary>
		Public Overloads Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim result As New Unique.Meta.DBSchema.MetaSchemaProperties

			result.ActionClass.Add("CALTETIXAddress")
			result.ActionClass.Add("CALTETIXUser")
			result.ActionClass.Add("CALTETIXDevice")
			result.ActionClass.Add("CALTETIXStation")
			Return result
		End Function
#End Region

#Region " Public Methods "

		''' <summary>
		''' Merges the user table fields with the address association fields. The user fields go in
		''' first and win any name clash. Names inside the user table itself are added without a
		''' duplicate check.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim objSchema As New QuerySchema
			Dim dbFields As New DBFieldCollection

			' The set ignores case, so "GUID" and "guid" count as the same column name in the
			' view.
			Dim uniqueFields As New System.Collections.Generic.HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
			For Each field In objSchema.User.DBFields
				dbFields.AddMatchForView(field)
				uniqueFields.Add(field.NameInView)
			Next
			For Each field In objSchema.AddressAssoc.DBFields
				' HashSet.Add returns False when the name is already present. For example, if both
				' tables expose GUID, only the user table's GUID is kept.
				If uniqueFields.Add(field.NameInView) = False Then
					Continue For
				End If
				dbFields.AddMatchForView(field)
			Next

			Return dbFields
		End Function

		''' <summary>
		''' Builds a single inner join from user to address association. A user with no association
		''' row is absent, and a user with two association rows appears twice.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim objSchema As New QuerySchema
				Dim sql As New StringBuilder(1024)

				sql.Append(CreateSelectClause(Me.ViewFields, databaseType))

				sql.Append(FROM)

				Dim objJoin As New DAOSqlJoin(sql)

				objJoin.AddInnerJoin(objSchema.User.TableName, objSchema.User.Fn(CALTETIXUser.Fields.GUID),
														 objSchema.AddressAssoc.TableName, objSchema.AddressAssoc.Fn(CALTETIXUserAddressAssoc.Fields.CALTETIXUserGUID),
														 True)

				Return sql.ToString()
			End Get
		End Property


		''' <summary>
		''' Holds the collection built by GetFields. It is filled on the first ViewFields read and
		''' reused after that.
		''' </summary>
		Private m_DbFields As DBFieldCollection

		''' <summary>
		''' One property serves both interfaces, so DataFields and ViewFields share the cached
		''' merged field list.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Both the TableOrViewName and ViewName interface members return the same ViewNameShared
		''' value.
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

	End Class
#End Region

#Region " StandardDirectorySingleRecord "
  ''' <summary>
  ''' Provides connection to UI elements for a given view.
	''' </summary>
	Partial Public Class StandardDirectorySingleRecord
	  Implements IClsDatabaseView
	  Implements Utilities.IClsDataDefinition
		Partial Class CustomNumberPlanDropdown
			Inherits DBField.DropdownManagerClass
		End Class

		Partial Class CustomListingDropdown
			Inherits DBField.DropdownManagerClass

		End Class

#Region " Constructors "
	Public Sub New()
	  MyBase.New()
	End Sub

#End Region

		''' <summary>
		''' Names one action class, StandardDirectory, as a plain string.
		''' </summary>
		Public Overloads Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim result As New Unique.Meta.DBSchema.MetaSchemaProperties

			result.ActionClass.Add("StandardDirectory")

			Return result

		End Function

#Region " Public Methods "

		''' <summary>
		''' Builds the directory columns plus two columns from the number plan listing. The listing
		''' columns come through a left outer join, so they can be null for a directory without a
		''' listing.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim objSchema As New QuerySchema
			Dim dbFields As New DBFieldCollection

			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.GUID), Fields.GUID.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Number), Fields.Standard_Directory_Number.ToString)
			' NumberPlanGUID is read from the listing row, not stored on the directory, and gets
			' its own dropdown manager.
			Dim fldCustomNumberPlan = dbFields.Add(objSchema.Listing(NumberPlanListing.Fields.NumberPlanGUID), Fields.NumberPlanGUID.ToString)
			fldCustomNumberPlan.DropdownManager = New CustomNumberPlanDropdown
			Dim fldCustomDirectoryNumberList = dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString)
			' Marks the listing field as dependent on the listing's NumberPlanGUID, the column
			' added just above. The field also gets a custom dropdown manager and the
			' CustomDropDown flag.
			fldCustomDirectoryNumberList.SchemaRelateFilter = New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.ParentDependent, New String() {objSchema.Listing.Fn(NumberPlanListing.Fields.NumberPlanGUID)})
			fldCustomDirectoryNumberList.DropdownManager = New CustomListingDropdown
			fldCustomDirectoryNumberList.CustomDropDown = True
			' The listing's Directory_Number is stored under the key Number_Plan_Listing. Lookups
			' and Fn must use that key, not the source field name.
			dbFields.Add(objSchema.Listing(NumberPlanListing.Fields.Directory_Number), Fields.Number_Plan_Listing.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.SiteGUID), Fields.SiteGUID.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)


			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Miscellaneous_1), Fields.Standard_Directory_Miscellaneous_1.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Miscellaneous_2), Fields.Standard_Directory_Miscellaneous_2.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Miscellaneous_3), Fields.Standard_Directory_Miscellaneous_3.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Miscellaneous_4), Fields.Standard_Directory_Miscellaneous_4.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Miscellaneous_5), Fields.Standard_Directory_Miscellaneous_5.ToString)

			Return dbFields
		End Function

	  ''' <summary>
	  ''' Uses the same sequence of select clause, FROM and joins as the other views, with only one
	  ''' join.
	  ''' </summary>
	  Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
		  Get
			  Dim objSchema As New QuerySchema
			  Dim sql As New StringBuilder(1024)

			  sql.Append(CreateSelectClause(Me.ViewFields, databaseType))

			  sql.Append(FROM)

			  Dim objJoin As New DAOSqlJoin(sql)

			  ' With a left outer join, every directory row appears once per matching listing row,
			  ' and directories with no listing keep null listing columns.
			  objJoin.AddLeftOuterJoin(objSchema.StandardDirectory.TableName, objSchema.StandardDirectory.Fn(StandardDirectory.Fields.NumberPlanListingGUID),
                              objSchema.Listing.TableName, objSchema.Listing.Fn(NumberPlanListing.Fields.GUID), True)

          Return sql.ToString()
	  End Get
	  End Property

		''' <summary>
		''' The returned prefix is literal text, for example "StandardDirectorySingleRecord.GUID".
		''' It must be changed by hand if the view name changes.
		''' </summary>
		Public ReadOnly Overloads Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "StandardDirectorySingleRecord." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Per instance cache of the field collection, filled on the first ViewFields read.
		''' </summary>
		Private m_DbFields As DBFieldCollection

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
				Return m_DbFields
			End Get
		End Property

	  ''' <summary>
	  ''' Retrieves specfic Database Field from ViewFields.
	  ''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' Forces the lazy build through ViewFields, then looks the field up by the enum
				' member's name.
				If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
				Return DirectCast(m_DbFields(whichField.ToString), DBField)

			End Get
	  End Property

	  ''' <summary>
	  ''' ViewName returns ViewNameShared for both interface members it implements.
	  ''' </summary>
	  Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
	    Get
	      Return ViewNameShared
	    End Get
	  End Property

#End Region

		Public Enum Fields
		    GUID
		    Standard_Directory_Number
		    NumberPlanGUID
		    NumberPlanListingGUID
		    Number_Plan_Listing
		    SiteGUID
		    OrganizationGUID
		    Standard_Directory_Miscellaneous_1
		    Standard_Directory_Miscellaneous_2
		    Standard_Directory_Miscellaneous_3
		    Standard_Directory_Miscellaneous_4
		    Standard_Directory_Miscellaneous_5
		    StandardDirectoryNumber
		End Enum
	End Class
#End Region

#Region " StandardDirectoryList "
	''' <summary>
	''' Provides connection to UI elements for a given view.
	''' </summary>
  Partial Public Class StandardDirectoryList
	  Implements IClsDatabaseView
	  Implements Utilities.IClsDataDefinition

#Region " Constructors "
		Public Sub New()
			MyBase.New()
		End Sub

#End Region

		''' <summary>
		''' Names one action class, StandardDirectory, as a plain string.
		''' </summary>
		Public Overloads Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim result As New Unique.Meta.DBSchema.MetaSchemaProperties

			result.ActionClass.Add("StandardDirectory")

			Return result

		End Function

#Region " Public Methods "

		''' <summary>
		''' Adds the directory's columns plus the number plan name and the listing number, both
		''' reached through left outer joins.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim objSchema As New QuerySchema
			Dim dbFields As New DBFieldCollection

			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.GUID), Fields.GUID.ToString)
			dbFields.Add(objSchema.StandardDirectory(StandardDirectory.Fields.Standard_Directory_Number), Fields.Standard_Directory_Number.ToString)
			dbFields.Add(objSchema.Main(NumberPlanMain.Fields.Number_Plan_Name), Fields.Number_Plan_Name.ToString)
      dbFields.Add(objSchema.Listing(NumberPlanListing.Fields.Directory_Number), Fields.Number_Plan_Listing.ToString)
			' The listing key is added through AddWithoutRelationship rather than Add, unlike the
			' other columns of this view.
			dbFields.AddWithoutRelationship(objSchema.StandardDirectory(StandardDirectory.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString)

      Return dbFields
    End Function

    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
		  Get
			  Dim objSchema As New QuerySchema
			  Dim sql As New StringBuilder(1024)

			  sql.Append(CreateSelectClause(Me.ViewFields, databaseType))

			  sql.Append(FROM)

			  Dim objJoin As New DAOSqlJoin(sql)

			  ' Starts from the directory and left joins the listing. A directory with no listing
			  ' still appears, with a null Number_Plan_Listing.
			  objJoin.AddLeftOuterJoin(objSchema.StandardDirectory.TableName, objSchema.StandardDirectory.Fn(StandardDirectory.Fields.NumberPlanListingGUID),
								objSchema.Listing.TableName, objSchema.Listing.Fn(NumberPlanListing.Fields.GUID), True)
			  ' The second left join chains from the listing to the number plan, and False marks
			  ' it as a later join. If the listing is missing, or its NumberPlanGUID matches no
			  ' plan, Number_Plan_Name is null and the row remains.
			  objJoin.AddLeftOuterJoin(objSchema.Listing.TableName, objSchema.Listing.Fn(NumberPlanListing.Fields.NumberPlanGUID),
                          objSchema.Main.TableName, objSchema.Main.Fn(NumberPlanMain.Fields.GUID), False)

          Return sql.ToString()
	  End Get
	  End Property

		''' <summary>
		''' Returns the bare enum name, or that name prefixed with the literal text
		''' "StandardDirectoryList.". The prefix must track the view name by hand.
		''' </summary>
		Public ReadOnly Overloads Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "StandardDirectoryList." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		Private m_DbFields As DBFieldCollection

		''' <summary>
		''' Caches the collection from GetFields in m_DbFields on first read, so later reads return
		''' the same object.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Retrieves specfic Database Field from ViewFields.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' Calls ViewFields to build the cache if needed, then looks the field up by the
				' enum member's name.
				If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
				Return DirectCast(m_DbFields(whichField.ToString), DBField)

			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

      ''' <summary>
      ''' The enum member names are the keys GetFields uses and the column names Fn returns.
      ''' </summary>
      Public Enum Fields
          GUID
          Standard_Directory_Number
          Number_Plan_Name
          Number_Plan_Listing
          NumberPlanListingGUID
      End Enum
  End Class
#End Region

#Region " StandardSetPrimaryNumber "
  ''' <summary>
  ''' Provides connection to UI elements for a given view.
  ''' </summary>
  Partial Public Class StandardSetPrimaryNumber
    Implements IClsDatabaseView
    Implements Utilities.IClsDataDefinition

#Region " Constructors "
    Public Sub New()
      MyBase.New()
    End Sub

#End Region

    ''' <summary>
    ''' Names one action class, StandardSetDevice, as a plain string.
    ''' </summary>
    Public Overloads Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim result As New Unique.Meta.DBSchema.MetaSchemaProperties

      result.ActionClass.Add("StandardSetDevice")

      Return result

    End Function

#Region " Public Methods "

    ''' <summary>
    ''' Rewrites the fields of two groups of tables before any column is added. The cross and
    ''' location tables move to mc_OuterQueryCross, and the button, directory and listing tables
    ''' move to mc_OuterQueryButton. The Add calls below read fields from this same objSchema after
    ''' the rewrite.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Dim objSchema As New QuerySchema

			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Assignment, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Building, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Cross, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.CrossNetwork, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Jack, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.NetworkDevice, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.NetworkDevicePort, mc_OuterQueryCross)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Site, mc_OuterQueryCross)

			' Button, directory and listing are grouped under mc_OuterQueryButton, so
			' Standard_Directory_Number, Directory_Number and Button_Number refer to that alias.
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Button, mc_OuterQueryButton)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Directory, mc_OuterQueryButton)
			Utility.UpdateDbFieldsToReferenceCurrentTable(objSchema.Listing, mc_OuterQueryButton)

			Dim dbFields As New DBFieldCollection

			' SetDevice, SetType and Switch are not rewritten, so their columns keep their own
			' table references.
			dbFields.Add(objSchema.SetDevice(StandardSetDevice.Fields.GUID), Fields.GUID.ToString)
			dbFields.Add(objSchema.SetDevice(StandardSetDevice.Fields.Set_Device_Identifier), Fields.Set_Device_Identifier.ToString)
			dbFields.Add(objSchema.SetType(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString)
			dbFields.Add(objSchema.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
			dbFields.Add(objSchema.Directory(StandardDirectory.Fields.Standard_Directory_Number), Fields.Standard_Directory_Number.ToString)
			dbFields.Add(objSchema.Listing(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString)
			dbFields.Add(objSchema.Button(StandardButton.Fields.Button_Number), Fields.Button_Number.ToString)

			' The location and port columns come from tables rewritten to mc_OuterQueryCross.
			dbFields.Add(objSchema.Site(Site.Fields.Site), Fields.Site.ToString)
			dbFields.Add(objSchema.Building(Building.Fields.Building_Name), Fields.Building_Name.ToString)
			dbFields.Add(objSchema.Cross(CrossConnect.Fields.Floor), Fields.Floor.ToString)
			dbFields.Add(objSchema.Cross(CrossConnect.Fields.Room), Fields.Room.ToString)
			dbFields.Add(objSchema.Jack(CrossJack.Fields.Jack), Fields.Jack.ToString)

			dbFields.Add(objSchema.NetworkDevice(NetworkDevice.Fields.Network_Device_Identifier), Fields.Network_Device_Identifier.ToString)
			dbFields.Add(objSchema.NetworkDevice(NetworkDevice.Fields.Network_Device_Name), Fields.Network_Device_Name.ToString)
			dbFields.Add(objSchema.NetworkDevicePort(NetworkDevicePort.Fields.Device_Port_Number), Fields.Device_Port_Number.ToString)

			'-----not in viewfields but are in the query
			dbFields.AddWithoutRelationship(objSchema.Building(Building.Fields.SiteGUID), Fields.SiteGUID.ToString)
			' Each foreign key here uses AddWithoutRelationship, in the same way as the SiteGUID
			' line above.
			dbFields.AddWithoutRelationship(objSchema.Cross(CrossConnect.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
			dbFields.AddWithoutRelationship(objSchema.SetDevice(StandardSetDevice.Fields.SwitchGUID), Fields.SwitchGUID.ToString)
        dbFields.AddWithoutRelationship(objSchema.SetDevice(StandardSetDevice.Fields.SetTypeGUID), Fields.SetTypeGUID.ToString)
			dbFields.AddWithoutRelationship(objSchema.SetDevice(StandardSetDevice.Fields.StandardSetTemplateGUID), Fields.StandardSetTemplateGUID.ToString)

			Return dbFields
    End Function

#End Region

      ''' <summary>
      ''' Member names are the keys used by the Add calls in GetFields.
      ''' </summary>
      Public Enum Fields
          GUID
          Set_Device_Identifier
          Set_Type_Name
          Switch_Name
          Standard_Directory_Number
          Directory_Number
          Button_Number
          Site
          Building_Name
          Floor
          Room
          Jack
          Network_Device_Identifier
          Network_Device_Name
          Device_Port_Number
          SiteGUID
          BuildingGUID
          SwitchGUID
          SetTypeGUID
          StandardSetTemplateGUID
          SearchNumber
      End Enum
  End Class
#End Region

#End Region

End Class
End Namespace
