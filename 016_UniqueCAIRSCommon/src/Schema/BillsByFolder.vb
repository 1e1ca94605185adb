' Defines a view of billed-history folder associations joined to the bill, its account and the
' account's folder association, adding the bill-to date, account folder name and account type.
' GetFields builds the column list from the folder association's fields plus three extras.
' ViewFields caches that list, and CreateViewSelectQueryText uses it for the select list before
' chaining three inner joins.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
	Partial Public Class View
		Partial Public Class BillsByFolder
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region " Additional Fields"
			''' <summary>
			''' Names of the extra columns; each one is also the lookup key in
			''' AdditionalViewFieldItem.
			''' </summary>
			Public Enum AdditionalFields
				[Unknown]
				[Bill_To_Date]
				[Account_Folder_Name]
				[Account_Type]
			End Enum

			''' <summary>
			''' Unlike Fn, this never prefixes the view name.
			''' </summary>
			Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String

				Get
					Return whichField.ToString
				End Get
			End Property
#End Region
#Region "Private Variables"
			Private m_DbFields As Unique.Utilities.DBFieldCollection

#End Region
#Region "Public Methods"

			''' <summary>
			''' Lists the same two action classes as the other account views, and builds a new
			''' object on each call.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim m_Meta As New Meta.DBSchema.MetaSchemaProperties
				m_Meta.ActionClass.Add("BillingAccount")
				m_Meta.ActionClass.Add("BilledAssignmentAccount")

				Return m_Meta
			End Function

#End Region
#Region "Properties"
			Private Function GetFields() As Utilities.DBFieldCollection
				Dim adAccountFolder As New BilledHistoryFolderAssoc
				Dim adHistory As New BilledHistory
				Dim adAccount As New BillingAccount
				Dim adAccountFolderAssoc As New BillingAccountFolderAssoc

				' The folder association's field collection is the base, and the three extras are
				' appended to it.
				Dim tempDbFields As Utilities.DBFieldCollection = adAccountFolder.DBFields
				tempDbFields.Add(adHistory(BilledHistory.Fields.Bill_To_Date), AdditionalFields.Bill_To_Date.ToString)
				tempDbFields.Add(adAccountFolderAssoc(BillingAccountFolderAssoc.Fields.Folder_Name), AdditionalFields.Account_Folder_Name.ToString)
				tempDbFields.Add(adAccount.DBFieldItem(BillingAccount.Fields.Account_Type), AdditionalFields.Account_Type.ToString)

				Return tempDbFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim strSql As New Text.StringBuilder(1024)

					strSql.Append(CreateSelectClause(ViewFields, databaseType))
					strSql.Append(FROM)

					Dim ldAccountFolder As New BilledHistoryFolderAssoc
					Dim ldHistory As New BilledHistory
					Dim ldAccount As New BillingAccount
					Dim ldAccountFolderAssoc As New BillingAccountFolderAssoc

					' The chain links the bill to its folder association, the association to the
					' account, and the account to its folder association. All three are inner
					' joins, so rows missing any link are dropped, and an account with several
					' folder associations repeats each bill row once per folder.
					strSql.Append(SQLInnerJoin(ldHistory.TableName, ldHistory.Fn(BilledHistory.Fields.GUID), ldAccountFolder.TableName, ldAccountFolder.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID), True))
					strSql.Append(SQLInnerJoin(ldAccountFolder.TableName, ldAccountFolder.Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID), ldAccount.TableName, ldAccount.Fn(BillingAccount.Fields.GUID)))
					strSql.Append(SQLInnerJoin(ldAccount.TableName, ldAccount.Fn(BillingAccount.Fields.GUID), ldAccountFolderAssoc.TableName, ldAccountFolderAssoc.Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID)))

					Return strSql.ToString
				End Get
			End Property

			Public ReadOnly Property Fn(ByVal whichField As BilledHistoryFolderAssoc.Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "BillsByFolder." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Built once on first use and cached for later calls.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()

					Return m_DbFields
				End Get
			End Property
			Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistoryFolderAssoc.Fields) As Utilities.DBField
				Get
					' Goes through ViewFields so the collection is built if it does not exist yet.
					Return ViewFields.Item(whichField.ToString)
				End Get
			End Property
			Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
				Get
					Return ViewFields.Item(whichField.ToString)
				End Get
			End Property
			Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

#End Region
		End Class
	End Class
End Namespace
