' Describes the table that totals billed calls per directory number on each bill, with column
' names taken from the names of the Fields enumeration members. Its nested field definition maps
' the base class's name properties onto that enumeration. It marks call type, organization, site,
' type of service and authorization code as absent, leaving seven columns that match the seven
' enumeration members. FieldDef creates that definition on first use, its constructor builds the
' cached collection at once, and the key and constraint methods use Fn for the same names.
Namespace Schema
	Partial Public Class BilledAssignmentCallsByExtension
		Inherits BilledAssignmentCallSummaryBase


		''' <summary>
		''' Directory number is kept through the base probe, since FnDirectoryNumber returns a
		''' non-empty name. The other optional columns are switched off by overriding both the name
		''' and the Has property.
		''' </summary>
		Protected Class CallSummaryByExtensionFields
			Inherits CallSummaryFieldDefinition

			Friend Sub New(ByVal p_schSummaryByExtension As BilledAssignmentCallsByExtension)
				MyBase.New(p_schSummaryByExtension)
				' Must be set before InitializeFieldCollection, because building the collection
				' calls the Fn overrides below, which read this field.
				m_schSummaryByExtension = p_schSummaryByExtension
				Me.InitializeFieldCollection()
			End Sub

			Private m_schSummaryByExtension As BilledAssignmentCallsByExtension

			Public Overrides ReadOnly Property FnBilledHistoryGUID() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID)
				End Get
			End Property
			Public Overrides ReadOnly Property FnCallCount() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.Call_Count)
				End Get
			End Property
			Public Overrides ReadOnly Property FnCallType() As String
				Get
					' Throws instead of returning a name; the Has override below keeps GetFields
					' from reaching it, so only direct callers of FnCallType or FldCallType see
					' the exception.
					Throw FieldNotImplementedException("FnCallType")
				End Get
			End Property
			Public Overrides ReadOnly Property HasCallTypeField() As Boolean
				Get
					Return False
				End Get
			End Property
			Public Overrides ReadOnly Property FnDirectoryNumber() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.Directory_Number)
				End Get
			End Property
			Public Overrides ReadOnly Property FnGUID() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.GUID)
				End Get
			End Property
			Public Overrides ReadOnly Property FnOrgGUID() As String
				Get
					Throw FieldNotImplementedException("FnOrgGUID")
				End Get
			End Property
			Public Overrides ReadOnly Property HasOrgGUIDField() As Boolean
				Get
					Return False
				End Get
			End Property
			Public Overrides ReadOnly Property FnSiteGUID() As String
				Get
					Throw FieldNotImplementedException("FnSiteGUID")
				End Get
			End Property
			Public Overrides ReadOnly Property HasSiteGUIDField() As Boolean
				Get
					Return False
				End Get
			End Property
			Public Overrides ReadOnly Property FnTotalCost() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.Cost)
				End Get
			End Property
			Public Overrides ReadOnly Property FnMissionFundedCost() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.Mission_Funded_Cost)
				End Get
			End Property
			Public Overrides ReadOnly Property FnTotalMinutes() As String
				Get
					Return m_schSummaryByExtension.Fn(BilledAssignmentCallsByExtension.Fields.Total_Minutes)
				End Get
			End Property


			Public Overrides ReadOnly Property FnTypeOfServiceGUID() As String
				Get
					Throw FieldNotImplementedException("FnTypeOfServiceGUID")
				End Get
			End Property
			Public Overrides ReadOnly Property HasTypeOfServiceGUIDField() As Boolean
				Get
					Return False
				End Get
			End Property
			Public Overrides ReadOnly Property FnAuthorizationCode() As String
				Get
					Throw FieldNotImplementedException("FnAuthorizationCode")
				End Get
			End Property
			Public Overrides ReadOnly Property HasAuthorizationCodeField() As Boolean
				Get
					Return False
				End Get
			End Property
		End Class

#Region "Fields"
	#Region "Privates"
	''' <summary>
	''' Created lazily by FieldDef and then reused, so the field collection is built once per schema
	''' instance.
	''' </summary>
	Private m_fieldDef As CallSummaryByExtensionFields
	#End Region

	#Region "Enumerations"
		''' <summary>
		''' Enumerates the fields in this table
		''' </summary>
		Public Enum Fields
			''' <summary>
			''' Member names are the column names: Fn and DBFieldItem both use ToString on these
			''' members, so renaming a member renames the column.
			''' </summary>
			GUID
			BilledHistoryGUID
			Directory_Number
			Call_Count
			Total_Minutes
			Cost
			Mission_Funded_Cost
		End Enum
	#End Region
#End Region

#Region "Public Methods"
	''' <summary>
	''' Returns the table name of this object
	''' </summary>
	Public Overrides ReadOnly Property TableName() As String
		Get
			Return BilledAssignmentCallsByExtension.TblName
		End Get
	End Property
#End Region

#Region "Default Property for Programmatic Manipulation"
	''' <summary>
	''' Default Property - Returns Field for Programmatic Manipulation
	''' </summary>
	''' <param name="WhichField">Enumerated Field Identifier</param>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentCallsByExtension.Fields) As Unique.Utilities.DBField
		Get
			' Works for every member because the field definition adds exactly these seven columns
			' under the same names; the first lookup also triggers creation of FieldDef.
			Return DBFields(WhichField.ToString)
		End Get
	End Property
#End Region

#Region "Property for Naming"
	''' <summary>
	''' Returns ADO Field Name
	''' </summary>
	''' <param name="WhichField">Enumerated Field Identifier</param>
	Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentCallsByExtension.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' For example, Fields.Cost gives "Cost", and with IncludeTableInName set it gives the
			' table name, a dot and "Cost".
			Dim FieldName As String = WhichField.ToString
			If IncludeTableInName Then FieldName = String.Concat(TableName, ".", FieldName)
			Return FieldName
		End Get
	End Property
#End Region

#Region "Relationships With Other Tables"
	''' <summary>
	''' Secures the relationship between tblBilledAssignmentCallsByExtension and _
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		' Because the method is Shared, a new instance supplies the table name and the GUID column
		' name. The key links p_GUIDFieldToRelate in p_TableToRelate to this table's GUID using
		' the caller's rules.
		Dim sch As New BilledAssignmentCallsByExtension
		Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sch.TableName, p_GUIDFieldToRelate, sch.Fn(BilledAssignmentCallsByExtension.Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub

#End Region

#Region "Foreign Key Construction"
	Public Overrides Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet)
		' Ties each summary row to its bill, passing Cascade for both the delete rule and the
		' update rule.
		BilledHistory.RelateToBilledHistoryGUID(dsNew, Me.TableName, Me.Fn(BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)
	End Sub
#End Region


#Region " Constructor "
	Public Sub New()
	End Sub
#End Region

	#Region "CreateIndexes"
		Public Overrides Sub CreateIndexes(ByVal dsNew As System.Data.DataSet)
		End Sub
	#End Region

	#Region "CreateTableConstraints"
		Public Overrides Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet)
			' GUID gets its own unique, non-clustered constraint placed in the Billing file group.
			Dim args As New Unique.Utilities.ADOMod.BuildConstraintArgs() With {.Table = dsNew.Tables(Me.TableName), .ClusteringOption = Unique.Utilities.ADOMod.ClusterType.NonClustered, .FileGroup = "Billing"}
			args.SetFieldsToIndex(Fn(BilledAssignmentCallsByExtension.Fields.GUID))
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(args)

			' Allows one row per directory number on each bill; a second row with the same bill
			' and number violates this constraint.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID), Fn(BilledAssignmentCallsByExtension.Fields.Directory_Number))

		End Sub
	#End Region


		Public Overrides ReadOnly Property Description() As String
			Get
				Return "Keeps track of the total cost of all calls on a bill, by directory number."
			End Get
		End Property
		Public Overrides ReadOnly Property FieldDef() As CallSummaryFieldDefinition
			Get
				' The CallSummaryByExtensionFields constructor builds the full field collection
				' immediately, so the first access does all the field work.
				If m_fieldDef Is Nothing Then
					m_fieldDef = New CallSummaryByExtensionFields(Me)
				End If
				Return m_fieldDef
			End Get
		End Property
	End Class
End Namespace
