' Defines four database views over the phone, button and directory tables as nested classes of the
' partial class View. Each view builds its column list once in GetFields, caches it in m_DbFields
' and hands it out through ViewFields and ViewFieldItem. Where a query-text property exists, it
' writes a SELECT from those cached fields and then appends the FROM, JOIN and WHERE text, so the
' table names in the field list must match the tables joined. Fn turns a Fields member into the
' column alias, optionally qualified with the view name.
Imports System.Data.SqlClient
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Cairs.Common.CustomIPhoneMgr


Namespace Schema

	Partial Public Class View


#Region "CiscoEquipmentServicesView"

		Partial Public Class CiscoEquipmentServicesView
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Each Add pairs a source column, taken from a ViewSchema table descriptor, with an
			''' alias equal to a Fields member name. Those aliases are what Fn returns and what
			''' ViewFieldItem looks up, so renaming an enum member renames the view column.
			''' EquipmentServiceType is the alias for the Equipment_Or_Service_Type column, and
			''' Equipment_Name is the alias for Equipment_or_Service_Name.
			''' </summary>
			Private Function GetFields() As Unique.Utilities.DBFieldCollection

				Dim s As New ViewSchema
				Dim c As New DBFieldCollection

				c.Add(s.CiscoPhone(CiscoPhone.Fields.GUID), Fields.GUID.ToString)
				c.Add(s.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
				c.Add(s.CiscoPhone(CiscoPhone.Fields.MAC_Address), Fields.MAC_Address.ToString)
				c.Add(s.CiscoPhone(CiscoPhone.Fields.End_User), Fields.End_User.ToString)
				c.Add(s.Button(CiscoButton.Fields.Button_Number), Fields.Button_Number.ToString)
				c.Add(s.Directory(CiscoDirectory.Fields.Directory_Number), Fields.Directory_Number.ToString)
				c.Add(s.BillableCostType(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.EquipmentServiceType.ToString)
				c.Add(s.BillableCost(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Quantity), Fields.Quantity.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost), Fields.Adjusted_One_Time_Cost.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost), Fields.Adjusted_Recurring_Cost.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Install_Date), Fields.Install_Date.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString)
				c.Add(s.BillableItem(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Location), Fields.Location.ToString)
				c.Add(s.BilledAssignmentItem(EquipmentServiceAssignedItem.Fields.Notes), Fields.Notes.ToString)

				Return c
			End Function

			''' <summary>
			''' The select list comes from ViewFields and is written before FROM. DAOSqlJoin then
			''' appends the joins onto the same builder, and the WHERE clause goes last. Phone to
			''' button to directory to switch are inner joins, so a phone shows only if it has a
			''' button on a directory and a switch. The billing chain uses left outer joins, so a
			''' directory number with no billing still produces a row with null billing columns.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					' 1024 is only the starting capacity; the builder grows as text is appended.
					Dim sqlStatement As New System.Text.StringBuilder(1024)
					sqlStatement.Append(CreateSelectClause(Me.ViewFields, databaseType))
					sqlStatement.Append(FROM)

					Dim s As New ViewSchema
					Dim J As New DAOSqlJoin(sqlStatement)
					' The True flag is passed only on the first join of each chain in this file.
					J.AddInnerJoin(s.CiscoPhone.TableName, s.CiscoPhone.Fn(CiscoPhone.Fields.GUID), s.Button.TableName, s.Button.Fn(CiscoButton.Fields.CiscoPhoneGUID), True)
					J.AddInnerJoin(s.Button.TableName, s.Button.Fn(CiscoButton.Fields.CiscoDirectoryGUID), s.Directory.TableName, s.Directory.Fn(CiscoDirectory.Fields.GUID))
					' The left table is written as the literal "CiscoPhone", so it has to name the
					' same table the first join brought in.
					J.AddInnerJoin("CiscoPhone", s.CiscoPhone.Fn(CiscoPhone.Fields.SwitchGUID), Switch.TblName, s.Switch.Fn(Switch.Fields.GUID))
					' Billed assignments are matched by value, comparing the directory number text
					' with Item_Number_or_Name, not by a GUID key.
					J.AddLeftOuterJoin(s.Directory.TableName, s.Directory.Fn(CiscoDirectory.Fields.Directory_Number), s.BilledAssignment.TableName, s.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name))
					J.AddLeftOuterJoin(s.BilledAssignment.TableName, s.BilledAssignment.Fn(BilledAssignment.Fields.GUID), s.BilledAssignmentItem.TableName, s.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
					J.AddLeftOuterJoin(s.BilledAssignmentItem.TableName, s.BilledAssignmentItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), s.BillableItem.TableName, s.BillableItem.Fn(EquipmentServiceItem.Fields.GUID))
					J.AddLeftOuterJoin(s.BillableItem.TableName, s.BillableItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), s.BillableCost.TableName, s.BillableCost.Fn(EquipmentServiceMain.Fields.GUID))
					J.AddLeftOuterJoin(s.BillableCost.TableName, s.BillableCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), s.BillableCostType.TableName, s.BillableCostType.Fn(EquipmentServiceType.Fields.GUID))

					' Rows are kept when the assignment's Item_Type equals 12 or when no
					' assignment matched, which makes Item_Type NULL. Without the IS NULL branch,
					' this filter would drop every unbilled directory number and the left join
					' would act like an inner join. A directory whose only assignments carry
					' another Item_Type does match the join, so it is not NULL and it is filtered
					' out entirely.
					sqlStatement.Append(WHERE)
					' The parenthesis opened here is closed by the " IS NULL)" text two lines
					' below, so the OR stays grouped if more conditions are added.
					sqlStatement.Append("( ")
					sqlStatement.Append(ADOMod.SQLExpr(s.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type), "=", CByte(12), GetType(Byte)))
					sqlStatement.Append([OR] & s.BilledAssignment.TableName & "." & s.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type).ToString & " IS NULL)")

					Return sqlStatement.ToString
				End Get

			End Property

			''' <summary>
			''' Example: Fn(Fields.Quantity, True) gives "CiscoEquipmentServicesView.Quantity". The
			''' prefix here is a literal string, not ViewName.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "CiscoEquipmentServicesView." & whichField.ToString
					End If
					Return whichField.ToString
				End Get

			End Property

			Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property


			''' <summary>
			''' The cache is filled on the first ViewFields read and nothing in this class resets
			''' it, so the field list is built once per instance.
			''' </summary>
			Private m_DbFields As DBFieldCollection

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property


			''' <summary>
			''' ViewFields is read first so the cache is populated, then the field is found by its
			''' alias, which is the enum member name passed to Add in GetFields.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Member names double as the view's column aliases and follow the same order as the
			''' Add calls in GetFields.
			''' </summary>
			Public Enum Fields
			    GUID
			    Switch_Name
			    MAC_Address
			    End_User
			    Button_Number
			    Directory_Number
			    EquipmentServiceType
			    Equipment_Name
			    Quantity
			    Adjusted_One_Time_Cost
			    Adjusted_Recurring_Cost
			    Install_Date
			    Delete_Date
			    Serial_Number
			    Location
			    Notes
			End Enum
		End Class

#End Region

#Region "CiscoButtonSwitchView"

		Partial Public Class CiscoButtonSwitchView
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Sub New()
			End Sub

			''' <summary>
			''' Returns metadata whose only action class is "Switch".
			''' </summary>
			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim p As New MetaSchemaProperties
				p.ActionClass.Add("Switch")
				Return p
			End Function

			Private Function GetFields() As Unique.Utilities.DBFieldCollection

				Dim s As New ViewSchema
				Dim c As New DBFieldCollection

				' The view's GUID is the button GUID, so each row stands for one button. Switch
				' and CUCM GUIDs come from the button's phone.
				c.Add(s.CiscoButton(CiscoButton.Fields.GUID), Fields.GUID.ToString)
				c.Add(s.CiscoPhone(CiscoPhone.Fields.SwitchGUID), Fields.SwitchGUID.ToString)
				c.Add(s.CiscoPhone(CiscoPhone.Fields.CUCMGUID), Fields.CUCMGUID.ToString)
				c.Add(s.CiscoButton(CiscoButton.Fields.Button_Number), Fields.Button_Number.ToString)
				c.Add(s.CiscoButton(CiscoButton.Fields.CiscoPhoneGUID), Fields.CiscoPhoneGUID.ToString)
				Return c
			End Function

			''' <summary>
			''' One inner join and no WHERE clause: every button whose phone GUID matches a phone
			''' appears, and buttons without a matching phone are excluded.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sqlStatement As New System.Text.StringBuilder(1024)
					sqlStatement.Append(CreateSelectClause(Me.ViewFields, databaseType))
					sqlStatement.Append(FROM)

					Dim s As New ViewSchema
					Dim J As New DAOSqlJoin(sqlStatement)
					J.AddInnerJoin(s.CiscoButton.TableName, s.CiscoButton.Fn(CiscoButton.Fields.CiscoPhoneGUID), s.CiscoPhone.TableName, s.CiscoPhone.Fn(CiscoPhone.Fields.GUID), True)

					Return sqlStatement.ToString
				End Get

			End Property

			''' <summary>
			''' Same scheme as the other views; the view-name prefix is a literal here as well.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "CiscoButtonSwitchView." & whichField.ToString
					End If
					Return whichField.ToString
				End Get

			End Property

			Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Private m_DbFields As DBFieldCollection

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property


			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Public Enum Fields
			    GUID
			    SwitchGUID
			    CUCMGUID
			    Button_Number
			    CiscoPhoneGUID
			End Enum
		End Class

#End Region

#Region "PrimaryNumberOnSetCiscoView"

		Partial Public Class PrimaryNumberOnSetCisco
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Sub New()
			End Sub

			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim p As New MetaSchemaProperties
				p.ActionClass.Add("Switch")
				Return p
			End Function

			''' <summary>
			''' The select list is built by hand from ViewFields instead of through
			''' CreateSelectClause. Each field is rendered by BuildFieldAsNameInViewFieldForSqlQuery
			''' for the given database type.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get

					Dim fCiscoPhone As New Unique.DTO.Table.CiscoPhone.SchemaName
					Dim fCiscoButton As New Unique.DTO.Table.CiscoButton.SchemaName
					Dim fCiscoDirectory As New Unique.DTO.Table.CiscoDirectory.SchemaName

					Dim sqlSelectString As New System.Text.StringBuilder(1500)
					sqlSelectString.Append("SELECT ")
					' Starts as False, so no comma goes before the first field. With the five
					' fields defined in GetFields, four commas are written.
					Dim isAfterFirstRun As Boolean
					For Each fld As DBField In Me.ViewFields
						If isAfterFirstRun Then
							sqlSelectString.Append(",")
						End If
						sqlSelectString.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
						isAfterFirstRun = True
					Next
					' {0}, {1} and {4} are the button, directory and phone tables. {2}={3} links a
					' button to its directory, and {5}={6} links a button to its phone. {7} is the
					' button number compared with the string '1', so only buttons numbered 1 are
					' kept, giving at most one row per phone button numbered 1.
					sqlSelectString.Append(String.Format(" FROM {0} INNER JOIN
                                  {1} ON {2} = {3} INNER JOIN
                                  {4} ON {5} = {6}
                    WHERE ({7} = '1')",
										fCiscoButton.TableOrViewName, fCiscoDirectory.TableOrViewName, fCiscoButton.FnCiscoDirectoryGUID(True), fCiscoDirectory.FnGUID(True),
										fCiscoPhone.TableOrViewName, fCiscoButton.FnCiscoPhoneGUID(True), fCiscoPhone.FnGUID(True),
										fCiscoButton.FnButtonNumber(True)))
					Return sqlSelectString.ToString
				End Get

			End Property

			Public ReadOnly Property Fn(whichField As PrimaryNumberOnSetCisco.Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			''' <summary>
			''' Unlike the other views, the prefix comes from ViewName, which returns
			''' ViewNameShared.
			''' </summary>
			Public ReadOnly Property Fn(whichField As PrimaryNumberOnSetCisco.Fields, includeViewName As Boolean) As String
				Get
					If includeViewName Then
						Return ViewName & "." & Fn(whichField)
					End If
					Return Fn(whichField)
				End Get
			End Property

			Private m_DbFields As DBFieldCollection
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property
			''' <summary>
			''' m_DbFields is assigned here as well as returned, so ViewFields stores the same
			''' collection again. Each DBField names the source table, source column, alias and .NET
			''' type. SwitchGuid is read from the directory table, not from the phone.
			''' </summary>
			Private Function GetFields() As DBFieldCollection


				Dim fCiscoPhone As New Unique.DTO.Table.CiscoPhone.SchemaName
				Dim fCiscoButton As New Unique.DTO.Table.CiscoButton.SchemaName
				Dim fCiscoDirectory As New Unique.DTO.Table.CiscoDirectory.SchemaName

				m_DbFields = New DBFieldCollection

				m_DbFields.Add(New DBField(fCiscoPhone.TableOrViewName, fCiscoPhone.FnGUID(False), Fields.GUID.ToString, GetType(System.Guid)))
				m_DbFields.Add(New DBField(fCiscoDirectory.TableOrViewName, fCiscoDirectory.FnDirectoryNumber(False), Fields.Directory_Number.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fCiscoButton.TableOrViewName, fCiscoButton.FnButtonNumber(False), Fields.Button_Number.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fCiscoPhone.TableOrViewName, fCiscoPhone.FnMACAddress(False), Fields.MAC_Address.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fCiscoDirectory.TableOrViewName, fCiscoDirectory.FnSwitchGUID(False), Fields.SwitchGuid.ToString, GetType(System.Guid)))

				Return m_DbFields
			End Function
			''' <summary>
			''' Reading ViewFields ensures the cache exists before the lookup by alias.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property
			''' <summary>
			''' One property serves both TableOrViewName and ViewName, so both always report the
			''' same name.
			''' </summary>
			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			Public Enum Fields
			    GUID
			    Directory_Number
			    Button_Number
			    MAC_Address
			    SwitchGuid
			End Enum
		End Class

#End Region

#Region "CiscoExtensionMobilityLoginInformation"

		Partial Public Class CiscoExtensionMobilityLoginInformation
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Sub New()
			End Sub

			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim p As New MetaSchemaProperties
				' Returns metadata whose only action class is "CiscoPhone".
				p.ActionClass.Add("CiscoPhone")
				Return p
			End Function

			''' <summary>
			''' Written as a function rather than a property, but gives the same result as the other
			''' views' Fn, for example "CiscoExtensionMobilityLoginInformation.Login_Date" when
			''' includeViewName is True.
			''' </summary>
			Public Function Fn(ByVal whichField As View.CiscoExtensionMobilityLoginInformation.Fields, _
		 Optional ByVal includeViewName As Boolean = False) As String
				Dim s As String = whichField.ToString
				If includeViewName Then
					s = ViewName & "." & s
				End If
				Return s
			End Function

			Private m_DbFields As DBFieldCollection

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Several aliases read the same source column. Set_Name and Profile_Name both use
			''' SetDeviceIdentifier. Current_Logged_In_User and Last_Logged_In_User both use
			''' OwnerUserId. The Set and Profile phone GUIDs share one column, the two standard-set
			''' GUIDs share another, and the current and last owner GUIDs share the user GUID. Only
			''' the aliases tell them apart.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim fLogin As New Unique.DTO.Table.CiscoExtensionMobilityLogin.SchemaName
				Dim fSetLink As New Unique.DTO.Table.StandardSetCiscoPhoneAssoc.SchemaName
				Dim fSetDevice As New Unique.DTO.Table.StandardSetDevice.SchemaName
				Dim fPhone As New Unique.DTO.Table.CiscoPhone.SchemaName
				Dim fUser As New Unique.DTO.Table.CiscoOwnerUserId.SchemaName

				m_DbFields = New DBFieldCollection
				m_DbFields.Add(New DBField(fSetDevice.TableOrViewName, fSetDevice.FnSetDeviceIdentifier(False), Fields.Set_Name.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fSetDevice.TableOrViewName, fSetDevice.FnSetDeviceIdentifier(False), Fields.Profile_Name.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fPhone.TableOrViewName, fPhone.FnIPAddress(False), Fields.Set_IP_Address.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fUser.TableOrViewName, fUser.FnOwnerUserId(False), Fields.Current_Logged_In_User.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fUser.TableOrViewName, fUser.FnOwnerUserId(False), Fields.Last_Logged_In_User.ToString, GetType(String)))
				m_DbFields.Add(New DBField(fLogin.TableOrViewName, fLogin.FnLoginDate(False), Fields.Login_Date.ToString, GetType(DateTime)))
				m_DbFields.Add(New DBField(fSetLink.TableOrViewName, fSetLink.FnCiscoPhoneGuid(False), Fields.SetCiscoPhoneGuid.ToString, GetType(System.Guid)))
				m_DbFields.Add(New DBField(fSetLink.TableOrViewName, fSetLink.FnCiscoPhoneGuid(False), Fields.ProfileCiscoPhoneGuid.ToString, GetType(System.Guid)))
				m_DbFields.Add(New DBField(fSetLink.TableOrViewName, fSetLink.FnStandardSetDeviceGUID(False), Fields.SetStandardSetGuid.ToString, GetType(System.Guid)))
				m_DbFields.Add(New DBField(fSetLink.TableOrViewName, fSetLink.FnStandardSetDeviceGUID(False), Fields.ProfileStandardSetGuid.ToString, GetType(System.Guid)))
				m_DbFields.Add(New DBField(fUser.TableOrViewName, fUser.FnGUID(False), Fields.CurrentOwnerUserGuid.ToString, GetType(System.Guid)))
				m_DbFields.Add(New DBField(fUser.TableOrViewName, fUser.FnGUID(False), Fields.LastOwnerUserGuid.ToString, GetType(System.Guid)))
				Return m_DbFields
			End Function

			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					' Returns a literal name rather than ViewNameShared.
					Return "CiscoExtensionMobilityLoginInformation"
				End Get
			End Property


		End Class

#End Region

	End Class

End Namespace
