' Describes the table that links a customer code to the billing accounts charged for it, with a
' status, a billing sequence and a start and end date per link. GetMetaProperties names the
' BillingAccount and BillingCustomerCode action classes. GetChanges reports Charge_Type as a
' column that has been removed. Constraints make GUID unique and make the five-column combination
' of code, status, account and dates unique. Foreign keys point at BillingCustomerCode and
' BillingAccount through their own relate helpers. The field collection is built lazily on first
' read of DBFields.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class CustomerCodeAccountAssoc
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema

		''' <summary>
		''' Member names are the column names used by GetFields, the indexer and Fn.
		''' </summary>
		Enum Fields

			'''''''''''''''''''''''''''''''''''''''
			' Codes in the following range are RESERVED for the system, DO NOT CHANGE.
			'''''''''''''''''''''''''''''''''''''''
			GUID
			'''''''''''''''''''''''''''''''''''''''
			' Codes 1-500 are available
			'''''''''''''''''''''''''''''''''''''''
			CustomerCodeGUID
			Customer_Account_Status
			Billing_Sequence
			BillingAccountGUID
			Billing_Start_Date
			Billing_End_Date

		End Enum

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
			' The action classes are given as literal names rather than through TblName.
			GetMetaProperties.ActionClass.Add("BillingAccount")
			GetMetaProperties.ActionClass.Add("BillingCustomerCode")
		End Function


		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			' Initialize the field items 
			m_DbFields = New Utilities.DBFieldCollection

			m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), 0, _
				Utilities.DbFieldDefault.Required, , , , "The customer code that this billing information is related to."))

			' Customer_Account_Status defaults to Zero rather than Required, so a new row starts
			' at the zero value of CustomerAccountStatus.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Customer_Account_Status.ToString, True, GetType(Byte), 0, _
				Utilities.DbFieldDefault.Zero, , , , "Determines whether or not an account is active for billing.", False, _
				New Utilities.DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CustomerCodeAccountAssoc.CustomerAccountStatus)))

			' Billing_Sequence is left out of the composite unique constraint, so two links for
			' one customer code may share a sequence number, which matches the random-order case
			' in its description.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Sequence.ToString, False, GetType(Integer), 0, _
				Utilities.DbFieldDefault.Required, , , , "The order in which accounts are used.  The first account that should be used would have the lowest sequence number.  If matching or left empty the billing sequence will be random."))

			' BillingAccountGUID is the only field here that passes a relationship, so its values
			' are picked from the fiscal-year account dropdown view.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), 0, _
				Utilities.DbFieldDefault.Required, View.BillingAccountByFiscalYearDropdown.GUIDRelationship, , , "Identifies the account."))

			' Start and end dates are not compared to each other here, so an end date before the
			' start date passes the schema.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), 0, _
				Utilities.DbFieldDefault.Required, , , , "The date to start billing this account."))

			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), 0, _
				Utilities.DbFieldDefault.Required, , , , "The date to stop billing this account"))

			Return m_DbFields
		End Function

		Private m_DbFields As Utilities.DBFieldCollection
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

#Region "IChangeSchema Implementation"
		''' <summary>
		''' Returns a single change that marks Charge_Type, which is no longer in Fields, as a
		''' deleted field with the date of its removal.
		''' </summary>
		Public Function GetChanges() As Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			GetChanges = New Generic.List(Of Utility.ChangeSchemaItem)
			GetChanges.Add(Utility.ChangeSchemaItem.DeletedField("Charge_Type", New Date(2018, 11, 8)))
		End Function
#End Region

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
			' Rows may repeat four of these five columns but not all five; for example, the same
			' customer code and account with a new end date is allowed.
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID), Fn(Fields.Customer_Account_Status), Fn(Fields.BillingAccountGUID), Fn(Fields.Billing_Start_Date), Fn(Fields.Billing_End_Date))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Both relations are created without delete or update rule arguments, unlike
			' CustomerCodeSiteAssoc, which passes Cascade.
			Schema.BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID))
			Schema.BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID))

		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
		' Description: Property that returns the unique name of 
		'   the field.
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Relates the customer code to the accounts that are billed for the related charges."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
