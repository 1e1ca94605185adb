' Builds the field list for the circuit list view from a CircuitViewSchemaHelper. Core circuit
' columns come first. Next come columns drawn from site, organisation, circuit type, billing
' account, billing assignment, segment, building, first path and cross-connect data, each
' registered under an AdditionalFields name. Any Circuit columns not yet present are added last.
' The lookup properties search the cached collection by the text of a Circuit.Fields or
' AdditionalFields member. The circuit name is exposed as the primary record field.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View


	Partial Public Class CircuitList
		Implements IClsDatabaseView, IClsDataDefinition, IClsPrimaryRecord

		''' <summary>
		''' Each member's text is the key passed to Add in GetFields, and the key that
		''' AdditionalViewFieldItem and FnAdditional look up, so members and keys must stay
		''' identical.
		''' </summary>
		Public Enum AdditionalFields
			Site
			ResourceManagerGUID
			Organization_Path
			Organization_Name
			Circuit_Type
			BillingAccountGUID
			Account_Number
			Billing_Start_Date
			Billing_End_Date
			Local_Circuit_ID
			BuildingGUID
			Building_Name
			First_Connection_Name
			First_Path_Number
			Floor
			Room
			TCOGuidResolved
		End Enum

		Private Function GetFields() As DBFieldCollection
			Dim Fields as new CircuitViewSchemaHelper
			Dim ReturnFields As New DBFieldCollection

			'Potentially Primary fields (included for lookup performance)
			ReturnFields.Add(Fields.Circuit(Circuit.Fields.GUID))
			ReturnFields.Add(Fields.Circuit(Circuit.Fields.Circuit_Name))
			ReturnFields.Add(Fields.Circuit(Circuit.Fields.CircuitTypeGUID))
			ReturnFields.Add(Fields.Circuit(Circuit.Fields.SiteGUID))
			ReturnFields.Add(Fields.Circuit(Circuit.Fields.OrganizationGUID))

			'Added Fields
			ReturnFields.Add(Fields.Site(Site.Fields.Site), AdditionalFields.Site.ToString)
			ReturnFields.Add(Fields.Site(Site.Fields.ResourceManagerGUID), AdditionalFields.ResourceManagerGUID.ToString)
			ReturnFields.Add(Fields.OrgData(OrgData.Fields.Organization_Path), AdditionalFields.Organization_Path.ToString)
			ReturnFields.Add(Fields.OrgData(OrgData.Fields.Organization_Name), AdditionalFields.Organization_Name.ToString)
			ReturnFields.Add(Fields.CircuitType(CircuitType.Fields.Circuit_Type), AdditionalFields.Circuit_Type.ToString)
			ReturnFields.Add(Fields.Account.DBFieldItem(BillingAccount.Fields.GUID), AdditionalFields.BillingAccountGUID.ToString)
			ReturnFields.Add(Fields.Account.DBFieldItem(BillingAccount.Fields.Account_Number), AdditionalFields.Account_Number.ToString)
			ReturnFields.Add(Fields.AcctManagement(BilledAssignmentAccounts.Fields.Billing_Start_Date), AdditionalFields.Billing_Start_Date.ToString)
			ReturnFields.Add(Fields.AcctManagement(BilledAssignmentAccounts.Fields.Billing_End_Date), AdditionalFields.Billing_End_Date.ToString)
			ReturnFields.Add(Fields.Segment.DBFields(Fields.Segment.fn(Segment.Fields.Local_Circuit_ID)), AdditionalFields.Local_Circuit_ID.ToString)
			ReturnFields.Add(Fields.Building.DBFields(Fields.Building.fn(Building.Fields.GUID)), AdditionalFields.BuildingGUID.ToString)
			ReturnFields.Add(Fields.Building.DBFields(Fields.Building.fn(Building.Fields.Building_Name)), AdditionalFields.Building_Name.ToString)
			ReturnFields.Add(Fields.FirstPath.ViewFieldItem(ConnectivityFirstPath.Fields.First_Connection_Name), AdditionalFields.First_Connection_Name.ToString)
			ReturnFields.Add(Fields.FirstPath.ViewFieldItem(ConnectivityFirstPath.Fields.First_Path_Number), AdditionalFields.First_Path_Number.ToString)
			' These three columns are taken by position (4, 5, 6) in the helper's collections
			' rather than by name, so they depend on the field order those collections are built
			' with.
			ReturnFields.Add(Fields.CrossMain.DBFields(4), AdditionalFields.Floor.ToString)
			ReturnFields.Add(Fields.CrossMain.DBFields(5), AdditionalFields.Room.ToString)
			ReturnFields.Add(Fields.Circuit.DBFields(6), AdditionalFields.TCOGuidResolved.ToString)
			
			'---- If there are any fields that are not in the return fields that are in Circuit fields add them in
			Utility.TransferMissingFieldsToCollection(ReturnFields,Fields.Circuit.DBFields)
			Return ReturnFields
		End Function

		Private m_DbFields As DBFieldCollection
        Default Public ReadOnly Property ViewFieldItem(whichField As Circuit.Fields) As DBField
            Get
                ' The cache is filled through ViewFields on first use, so lookups work whichever
                ' property is read first.
                If IsNothing(m_DbFields) Then m_DbFields=ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
		Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields=ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
			Get
				' This returns the stored field's NameInView rather than the enum text, so callers
				' get the column name as the view actually exposes it.
				Return AdditionalViewFieldItem(whichField).NameInView
			End Get
		End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        Public ReadOnly Property FnPrimaryRecordField() As String Implements IClsPrimaryRecord.FnPrimaryRecordField
            Get
                ' The primary record column is resolved through fn with
                ' Circuit.Fields.Circuit_Name, which makes the circuit name the identifying field
                ' of a row.
                Return Me.fn(Circuit.Fields.Circuit_Name)
            End Get
        End Property
    End Class

End Class
End Namespace
