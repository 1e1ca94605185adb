' Defines the schema for a table that attaches currency exchange rates to vendor invoices. The
' Fields enum names each column, and Fn and DBFieldItem turn those names into column names and
' field definitions. DBFields builds the field list on first use and caches it. The constraint
' methods expect a DataSet that already holds a table named TableName.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class VendorInvoiceExchangeRate
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition

	''' <summary>
	''' Each member's ToString is used as the column name, so renaming a member renames its column
	''' everywhere Fn or DBFieldItem is used.
	''' </summary>
	Enum Fields
		GUID
		VendorInvoiceGUID
		CurrencyExchangeRateTypeGUID
		CurrencyExchangeRateMainGUID
	End Enum
	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		GetMetaProperties = New MetaSchemaProperties
		GetMetaProperties.ActionClass.Add("BillingAccount")
		GetMetaProperties.ActionClass.Add("VendorInvoice")
	End Function
	Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property
	''' <summary>
	''' Writes straight into m_DbFields as well as returning it, so calling it again replaces the
	''' cached collection. GUID gets no default. CurrencyExchangeRateTypeGUID and
	''' CurrencyExchangeRateMainGUID default to an empty value and carry a relationship.
	''' VendorInvoiceGUID also defaults to an empty value, but it passes no relationship here.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New Unique.Utilities.DBFieldCollection
		m_DbFields.Add(New DBField(TableName, VendorInvoiceExchangeRate.Fields.GUID.ToString _
				, True, GetType(Guid)))
		m_DbFields.Add(New DBField(TableName, VendorInvoiceExchangeRate.Fields.VendorInvoiceGUID.ToString _
				, True, GetType(Guid), , DbFieldDefault._DefaultValueToEmptyValue, , , , "Relates to the Vendor Invoice to apply the exchange rate to."))
		m_DbFields.Add(New DBField(TableName, VendorInvoiceExchangeRate.Fields.CurrencyExchangeRateTypeGUID.ToString _
				, True, GetType(Guid), , DbFieldDefault._DefaultValueToEmptyValue, CurrencyExchangeRateType.GUIDRelationship, , , "Relates to the type of record that the exchange rate will be applied to."))
		m_DbFields.Add(New DBField(TableName, VendorInvoiceExchangeRate.Fields.CurrencyExchangeRateMainGUID.ToString _
				, True, GetType(Guid), , DbFieldDefault._DefaultValueToEmptyValue, CurrencyExchangeRateMain.GUIDRelationship, , , "The currency exchange rate to apply."))
		Return m_DbFields
	End Function
	''' <summary>
	''' Builds the collection on first access and returns the same cached instance after that.
	''' </summary>
	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property
	''' <summary>
	''' The first constraint keeps each row's GUID distinct on its own.
	''' </summary>
	Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(VendorInvoiceExchangeRate.Fields.GUID)})
		' The key is the pair of columns together. An invoice holds at most one exchange rate per
		' record type, though different invoices may reuse the same type.
		Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(VendorInvoiceExchangeRate.Fields.VendorInvoiceGUID), Fn(VendorInvoiceExchangeRate.Fields.CurrencyExchangeRateTypeGUID)})
	End Sub
	''' <summary>
	''' CurrencyExchangeRateTypeGUID gets no foreign key here; only its field definition names a
	''' relationship.
	''' </summary>
	Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' These rows belong to their invoice. Deleting the invoice deletes them, and a change to
		' its GUID follows through.
		VendorInvoice.RelateToGUID(dsNew, TableName, Fn(VendorInvoiceExchangeRate.Fields.VendorInvoiceGUID), Rule.Cascade, Rule.Cascade)
		' Rule.None takes no action on these rows when the referenced exchange rate is deleted or
		' its GUID changes, unlike the cascade to the invoice above.
		CurrencyExchangeRateMain.RelateToGUID(dsNew, TableName, Fn(VendorInvoiceExchangeRate.Fields.CurrencyExchangeRateMainGUID), Rule.None, Rule.None)
	End Sub
	Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub
	''' <summary>
	''' Default property, so an instance indexed with a Fields value returns that column's DBField,
	''' looked up by the enum name and building DBFields if needed.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As VendorInvoiceExchangeRate.Fields) As DBField
		Get
			Return DBFields(WhichField.ToString)
		End Get
	End Property
	''' <summary>
	''' For example, Fields.GUID gives "GUID", and with IncludeTableInName True it gives TableName
	''' followed by ".GUID".
	''' </summary>
	Public ReadOnly Property Fn(ByVal WhichField As VendorInvoiceExchangeRate.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Fn = WhichField.ToString
			If IncludeTableInName Then Fn = TableName & "." & Fn
		End Get
	End Property

	ReadOnly Property Description() As String
		Get
			Return "Enter table description"
		End Get
	End Property
	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

End Class
End Namespace
