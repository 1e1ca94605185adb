' Describes the table that totals billed calls per call type on each bill, and also exposes it
' through IBilledAssignmentItemChargeBase. Through that interface, charge code can treat Cost as
' the charge amount and GUID as the key. The nested field definition keeps call type and type of
' service and drops directory number, organization, site and authorization code. It therefore
' builds eight columns matching the eight Fields members. Interface members with no matching
' column throw NotImplementedException naming the table, and the shared RelateToGUID lets other
' tables point foreign keys at this table's GUID.
Namespace Schema
	Partial Public Class BilledAssignmentCallsByType
		Inherits BilledAssignmentCallSummaryBase
		Implements IBilledAssignmentItemChargeBase


		''' <summary>
		''' Call type and type of service are kept by the base probes because their names are
		''' non-empty. Having call type is also what lets FldTypeOfServiceGUID pass its check while
		''' the collection is built.
		''' </summary>
		Protected Class CallSummaryByTypeFields
			Inherits CallSummaryFieldDefinition

			Friend Sub New(ByVal p_schSummary As BilledAssignmentCallsByType)
				MyBase.New(p_schSummary)
				' Stored before InitializeFieldCollection because building the collection calls
				' the Fn overrides, which read this reference.
				m_schSummary = p_schSummary
				Me.InitializeFieldCollection()
			End Sub

			Private m_schSummary As BilledAssignmentCallsByType

			Public Overrides ReadOnly Property FnBilledHistoryGUID() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID)
				End Get
			End Property
			Public Overrides ReadOnly Property FnCallCount() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.Call_Count)
				End Get
			End Property
			Public Overrides ReadOnly Property FnCallType() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.Call_Type)
				End Get
			End Property
			Public Overrides ReadOnly Property FnDirectoryNumber() As String
				Get
					' Throws for a column this table lacks; the Has override below keeps GetFields
					' from asking for it.
					Throw FieldNotImplementedException("FnDirectoryNumber")
				End Get
			End Property
			Public Overrides ReadOnly Property HasDirectoryNumberField() As Boolean
				Get
					Return False
				End Get
			End Property
			Public Overrides ReadOnly Property FnGUID() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.GUID)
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
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.Cost)
				End Get
			End Property
			Public Overrides ReadOnly Property FnMissionFundedCost() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.Mission_Funded_Cost)
				End Get
			End Property
			Public Overrides ReadOnly Property FnTotalMinutes() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes)
				End Get
			End Property

			Public Overrides ReadOnly Property FnTypeOfServiceGUID() As String
				Get
					Return m_schSummary.Fn(BilledAssignmentCallsByType.Fields.TypeOfServiceGUID)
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

#Region "Public Properties"

		#Region "Database Field Properties for Programmatic Manipulation"
		''' <summary>
		''' Returns the field for Cost
		''' </summary>
		Public ReadOnly Property DbFieldCharge() As Unique.Utilities.DBField Implements IBilledAssignmentItemChargeBase.DbFieldCharge
			Get
				' Goes through the default property into the cached collection, so the result is
				' the same DBField instance that DBFields holds.
				Return Me.DBFieldItem(BilledAssignmentCallsByType.Fields.Cost)
			End Get
		End Property
		''' <summary>
		''' Returns the field for GUID which is the primary key
		''' </summary>
		Public ReadOnly Property DbFieldGuid() As Unique.Utilities.DBField Implements IBilledAssignmentItemChargeBase.DbFieldGuid
			Get
				Return Me.DBFieldItem(BilledAssignmentCallsByType.Fields.GUID)
			End Get
		End Property
		#End Region
#End Region

#Region "Fields"
	#Region "Privates"
	''' <summary>
	''' Created on first FieldDef access and reused afterwards.
	''' </summary>
	Private m_fieldDef As CallSummaryByTypeFields
	#End Region

	#Region "Enumerations"
		''' <summary>
		''' Enumerates the fields in this table
		''' </summary>
		Public Enum Fields
			''' <summary>
			''' ToString of each member is the column name. TypeOfServiceGUID is last here but
			''' follows Call_Type in the built collection, so enumeration order is not column order.
			''' </summary>
			GUID
			Call_Type
			BilledHistoryGUID
			Call_Count
			Total_Minutes
			Cost
			Mission_Funded_Cost
			TypeOfServiceGUID
		End Enum
	#End Region

	#Region "Field Names"
		''' <summary>
		''' Returns the FieldName for GUID
		''' </summary>
		Public ReadOnly Property FnGuid() As String Implements IBilledAssignmentItemChargeBase.FnGuid
			Get
				Return Fn(BilledAssignmentCallsByType.Fields.GUID)
			End Get
		End Property
		''' <summary>
		''' Returns the FieldName for Cost
		''' </summary>
		Public ReadOnly Property FnChargeAmount() As String Implements IBilledAssignmentItemChargeBase.FnChargeAmount
			Get
				Return Fn(BilledAssignmentCallsByType.Fields.Cost)
			End Get
		End Property


		Public ReadOnly Property FnBilledAssignmentItemGUID() As String Implements IBilledAssignmentItemChargeBase.FnBilledAssignmentItemGUID
			Get
				' Always throws, with the table name in the message, because this table has no
				' billed-assignment item column.
				Throw New NotImplementedException(String.Concat("FnBilledAssignmentItemGUID method does not exist for table, ", TableName))
			End Get
		End Property

		Public ReadOnly Property FnBilledHistoryGUID() As String Implements IBilledAssignmentItemChargeBase.FnBilledHistoryGUID
			Get
				Return Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID)
			End Get
		End Property

		''' <summary>
		''' Organization is absent as well, so both the DBField and the name requested through the
		''' interface throw.
		''' </summary>
		Public ReadOnly Property DbFieldOrgGuid() As Unique.Utilities.DBField Implements Schema.IBilledAssignmentItemChargeBase.DbFieldOrgGuid
			Get
				Throw New NotImplementedException(String.Concat("DbFieldOrgGuid method does not exist for table, ", TableName))
			End Get
		End Property

		Public ReadOnly Property FnOrgGUID() As String Implements Schema.IBilledAssignmentItemChargeBase.FnOrgGUID
			Get
				Throw New NotImplementedException(String.Concat("FnOrgGUID method does not exist for table, ", TableName))
			End Get
		End Property


	#End Region
#End Region

#Region "Relationships With Other Tables"
	''' <summary>
	''' Secures the relationship between tblBilledAssignmentCallsByType and _
	''' </summary>
	Friend Sub RelateToChargeGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		' Instance wrapper over the shared RelateToGUID, which builds its own schema instance, so
		' no state of this object is used.
		BilledAssignmentCallsByType.RelateToGUID(p_dsNew, p_TableToRelate, p_GUIDFieldToRelate, DeleteRule, UpdateRule)
	End Sub

	''' <summary>
	''' A private forwarding method implements the interface member. A Shared method cannot
	''' implement an interface member in Visual Basic, and the shared RelateToGUID already uses that
	''' name and signature.
	''' </summary>
	Private Sub ChargeBaseRelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule) Implements IBilledAssignmentItemChargeBase.RelateToGUID
		Me.RelateToChargeGUID(p_dsNew, p_TableToRelate, p_GUIDFieldToRelate, DeleteRule, UpdateRule)
	End Sub
#End Region

#Region "Public Methods"
	''' <summary>
	''' Returns the table name of this object
	''' </summary>
	Public Overrides ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return BilledAssignmentCallsByType.TblName
		End Get
	End Property
#End Region

#Region "Default Property for Programmatic Manipulation"
	''' <summary>
	''' Default Property - Returns Field for Programmatic Manipulation
	''' </summary>
	''' <param name="WhichField">Enumerated Field Identifier</param>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentCallsByType.Fields) As Unique.Utilities.DBField
		Get
			' Valid for all eight members because the collection holds exactly those names.
			Return DBFields(WhichField.ToString)
		End Get
	End Property
#End Region

#Region "Property for Naming"
	''' <summary>
	''' Returns ADO Field Name
	''' </summary>
	''' <param name="WhichField">Enumerated Field Identifier</param>
	Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentCallsByType.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim FieldName As String = WhichField.ToString
			' For example, Fields.Call_Type gives "Call_Type", or the table name, a dot and
			' "Call_Type" when IncludeTableInName is True.
			If IncludeTableInName Then FieldName = String.Concat(TableName, ".", FieldName)
			Return FieldName
		End Get
	End Property
#End Region

#Region "Shared Methods"
	''' <summary>
	''' Secures the relationship between tblBilledAssignmentCallsByType and _
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		Dim sch As New BilledAssignmentCallsByType
		' The key links p_GUIDFieldToRelate in p_TableToRelate to this table's GUID, using the
		' rules the caller passes.
		Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sch.TableName, p_GUIDFieldToRelate, sch.Fn(BilledAssignmentCallsByType.Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub

#End Region

#Region "Foreign Key Construction"
	Public Overrides Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet)
		' The bill link passes Cascade for both rules, while the type of service link below passes
		' None for both.
		BilledHistory.RelateToBilledHistoryGUID(dsNew, Me.TableName, Me.Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)

		TypeOfService.RelateToGUID(dsNew, Me.TableName, Me.Fn(BilledAssignmentCallsByType.Fields.TypeOfServiceGUID), Rule.None, Rule.None)
	End Sub
#End Region


#Region " Constructor "
	Public Sub New()
	End Sub
#End Region

	#Region "CreateIndexes"
		Public Overrides Sub CreateIndexes(ByVal dsNew As DataSet)
			' Non-unique because several rows, even on one bill, can share a type of service.
			Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(BilledAssignmentCallsByType.Fields.TypeOfServiceGUID))
		End Sub
	#End Region

	#Region "CreateTableConstraints"
		Public Overrides Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet)
			Dim args As New Unique.Utilities.ADOMod.BuildConstraintArgs() With {.Table = dsNew.Tables(Me.TableName), .ClusteringOption = Unique.Utilities.ADOMod.ClusterType.NonClustered, .FileGroup = "Billing"}
			args.SetFieldsToIndex(Fn(BilledAssignmentCallsByType.Fields.GUID))
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(args)

			' One row per call type on each bill. TypeOfServiceGUID is not part of this key, so a
			' call type cannot appear twice on a bill even with different types of service.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID), Fn(BilledAssignmentCallsByType.Fields.Call_Type))

		End Sub
	#End Region


		Public Overrides ReadOnly Property Description() As String
			Get
				Return "Keeps track of the total cost of all calls on a bill, by call type."
			End Get
		End Property
		Public Overrides ReadOnly Property FieldDef() As CallSummaryFieldDefinition
			Get
				If m_fieldDef Is Nothing Then
					' The constructor builds the whole field collection at once, so the first
					' FieldDef access does all the field work.
					m_fieldDef = New CallSummaryByTypeFields(Me)
				End If
				Return m_fieldDef
			End Get
		End Property
	End Class
End Namespace
