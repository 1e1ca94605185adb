' Defines a portal view of cell phones that extends the cell phone table's fields with the billing
' association dates, the billing account GUID and the customer code. GetFields appends those
' columns to the cell phone field collection. CreateViewSelectQueryText selects them through a
' chain of left outer joins and keeps only billed assignments whose Item_Type is 12. ViewFields
' caches the list in m_DbFields for ViewFieldItem.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Utility
Imports Unique.Utilities.Utility.EnumerationMod
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema

Namespace Schema

	Partial Public Class View

		Partial Public Class PortalInventoryCellPhone
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retProperties As New MetaSchemaProperties
				retProperties.ActionClass.Add("Subscribers")
				Return retProperties
			End Function

			''' <summary>
			''' Starts from the collection returned by CellPhone.DBFields rather than a new one. It
			''' then appends the association's billing start and end dates under their own names,
			''' the customer code GUID as "CustomerCodeGUID", the billing account GUID, and the
			''' customer code.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim primeSchema As New QuerySchema
				Dim newFields As DBFieldCollection = primeSchema.CellPhone.DBFields

				newFields.Add(primeSchema.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date), primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date))
				newFields.Add(primeSchema.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date), primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date))

				newFields.Add(primeSchema.CustomerCode(BillingCustomerCode.Fields.GUID), "CustomerCodeGUID")
				newFields.Add(primeSchema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.BillingAccountGUID))
				newFields.Add(primeSchema.CustomerCode(BillingCustomerCode.Fields.Customer_Code), primeSchema.CustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code))

				Return newFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim primeSchema As New QuerySchema

					'Build Query
					Dim sInsert As New StringBuilder(1024)
					sInsert.Append(CreateSelectClause(Me.ViewFields, databaseType))
					sInsert.Append(FROM)

					Dim newJoin As New DAOSqlJoin(sInsert)
					' The phone is matched to its billed assignment by comparing the telephone
					' number text with Item_Number_or_Name. Only this first join passes True, and
					' each later join uses a table already joined, so the order must be kept.
					newJoin.AddLeftOuterJoin(primeSchema.CellPhone.TableName, primeSchema.CellPhone.Fn(CellPhoneMain.Fields.Telephone_Number), primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name), True)
					newJoin.AddLeftOuterJoin(primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), primeSchema.Assoc.TableName, primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), False)
					' A billed assignment with several account rows or several association rows
					' yields one output row per combination.
					newJoin.AddLeftOuterJoin(primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), primeSchema.BilledAssignmentAccounts.TableName, primeSchema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), False)
					newJoin.AddLeftOuterJoin(primeSchema.Assoc.TableName, primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), primeSchema.CustomerCode.TableName, primeSchema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID), False)
					' Because this test sits in WHERE, phones with no billed assignment have a
					' NULL Item_Type and are excluded, as are assignments whose type is not 12.
					sInsert.Append(WHERE & primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type) & "=" & 12.ToString)

					Return sInsert.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the member name, optionally prefixed with the view name and a dot.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return ViewNameShared & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

		End Class

	End Class

End Namespace
