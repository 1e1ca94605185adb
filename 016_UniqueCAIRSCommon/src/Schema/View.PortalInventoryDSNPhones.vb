' Defines a portal view of DSN phones that starts from the primary number on each set and adds the
' set's site and organization, the billing account GUID and the customer code. GetFields names two
' added columns with the Fields enum and passes the set table's fields to
' TransferMissingMiscFieldsToCollection. CreateViewSelectQueryText joins outward from the
' PrimaryNumberOnSet view and keeps only billed assignments whose Item_Type is 12. ViewFields
' caches the list in m_DbFields for ViewFieldItem.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Utility
Imports Unique.Utilities.Utility.EnumerationMod
Imports Unique.Meta.DBSchema

Namespace Schema

	Partial Public Class View

		Partial Public Class PortalInventoryDSNPhones
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retProperties As New MetaSchemaProperties
				retProperties.ActionClass.Add("Subscribers")
				Return retProperties
			End Function

			Private Function GetFields() As DBFieldCollection
				Dim primeSchema As New QuerySchema
				Dim newFields As New DBFieldCollection

				newFields.Add(primeSchema.PrimaryNumberOnSet.ViewFieldItem(PrimaryNumberOnSet.Fields.GUID))
				' The telephone number is taken at position 2 of the billed assignment field
				' collection and renamed Telephone_Number, so reordering that collection changes
				' what this column holds.
				newFields.Add(primeSchema.BilledAssignment.DBFields.Item(2), Fields.Telephone_Number.ToString)
				newFields.Add(primeSchema.SetMain(SetMain.Fields.SiteGUID))
				newFields.Add(primeSchema.SetMain(SetMain.Fields.OrganizationGUID))
				newFields.Add(primeSchema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.BillingAccountGUID))
				newFields.Add(primeSchema.CustomerCode(BillingCustomerCode.Fields.GUID), Fields.CustomerCodeGUID.ToString)
				newFields.Add(primeSchema.CustomerCode(BillingCustomerCode.Fields.Customer_Code))

				' Called after the explicit fields are added, with the set table's full field
				' collection.
				Utility.TransferMissingMiscFieldsToCollection(newFields, primeSchema.SetMain.DBFields)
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
					' Only the first join passes True. The set is joined by the primary number's
					' GUID, and the billed assignment by matching the directory number text to
					' Item_Number_or_Name.
					newJoin.AddLeftOuterJoin(primeSchema.PrimaryNumberOnSet.ViewName, primeSchema.PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.GUID), primeSchema.SetMain.TableName, primeSchema.SetMain.Fn(SetMain.Fields.GUID), True)
					newJoin.AddLeftOuterJoin(primeSchema.PrimaryNumberOnSet.ViewName, primeSchema.PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.Directory_Number), primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name), False)
					' Association and account rows hang off the billed assignment, and the
					' customer code off the association, so these joins must follow the billed
					' assignment join. Several association or account rows give one row per
					' combination.
					newJoin.AddLeftOuterJoin(primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), primeSchema.Assoc.TableName, primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), False)
					newJoin.AddLeftOuterJoin(primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), primeSchema.BilledAssignmentAccounts.TableName, primeSchema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), False)
					newJoin.AddLeftOuterJoin(primeSchema.Assoc.TableName, primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), primeSchema.CustomerCode.TableName, primeSchema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID), False)

					' The WHERE test drops numbers with no billed assignment, as well as
					' assignments whose type is not 12.
					sInsert.Append(WHERE & primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type) & "=" & 12.ToString)
					Return sInsert.ToString
				End Get
			End Property

			''' <summary>
			''' For example, Fn(Fields.Telephone_Number, True) yields the view name followed by
			''' ".Telephone_Number"; without the flag it returns the bare name.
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

			''' <summary>
			''' Built once by GetFields and cached in m_DbFields, which ViewFieldItem then reads.
			''' </summary>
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

			''' <summary>
			''' GetFields uses both members as the names of added columns, so ViewFieldItem and Fn
			''' address those columns by these members, and renaming one renames the view column.
			''' </summary>
			Public Enum Fields
			    Telephone_Number
			    CustomerCodeGUID
			End Enum
		End Class

	End Class

End Namespace
