' Defines the BillingAccountByAuthCode view, which pairs each authorization code with the billing
' account it points to. GetFields declares the four columns and CreateViewSelectQueryText writes
' the SELECT over them. ViewFields caches the column list in m_DbFields for both the query and
' ViewFieldItem lookups.
Namespace Schema
	Partial Public Class View
		Partial Public Class BillingAccountByAuthCode
			Implements IClsDatabaseView
			Implements Utilities.IClsDataDefinition
			''' <summary>
			''' Reports BillingAccount and AuthorizationCodes as the action classes in this view's
			''' metadata.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
				Dim Result As New Meta.DBSchema.MetaSchemaProperties
				Result.ActionClass.Add("BillingAccount")
				Result.ActionClass.Add("AuthorizationCodes")
				Return Result
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim cBillingAccount As New BillingAccount
					Dim cAuthorizationCodes As New AuthorizationCode()
					Dim nextColumn As Boolean
					Dim sqlQueryText As New System.Text.StringBuilder(1500)
					sqlQueryText.Append("SELECT ")
					' Builds the column list by hand: nextColumn starts False, so a comma goes
					' before every column but the first.
					For Each c As DBField In ViewFields
						If nextColumn Then sqlQueryText.Append(",")
						sqlQueryText.Append(c.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
						nextColumn = True
					Next
					sqlQueryText.Append(FROM)
					sqlQueryText.Append(cAuthorizationCodes.TableName)
					' The right outer join keeps every billing account, but the WHERE below drops
					' rows with no authorization code. The result holds only accounts matched to a
					' code, one row per code.
					sqlQueryText.Append(RIGHTOUTERJOIN)
					sqlQueryText.Append(cBillingAccount.TableName)
					sqlQueryText.Append([ON])
					sqlQueryText.Append(cAuthorizationCodes.Fn(cAuthorizationCodes.Fields.BillingAccountGUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cBillingAccount.Fn(cBillingAccount.Fields.GUID, True))
					sqlQueryText.Append(WHERE)
					sqlQueryText.Append(cAuthorizationCodes.Fn(cAuthorizationCodes.Fields.GUID, True))
					sqlQueryText.Append(" IS NOT NULL")
					Return sqlQueryText.ToString
				End Get
			End Property
			''' <summary>
			''' Unlike the Fn of the other views here, there is no option to prefix the view name;
			''' the result is only the enum text.
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property
			''' <summary>
			''' Writes straight into m_DbFields as well as returning it, so ViewFields stores the
			''' same collection. The code's GUID is exposed under the alias AuthCodeGUID, with the
			''' authorization code relationship attached, so it stays apart from the account GUID
			''' column.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim cBillingAccount As New BillingAccount
				Dim cAuthorizationCodes As New AuthorizationCode()
				m_DbFields = New DBFieldCollection()
				With m_DbFields
					.Add(New DBField(cBillingAccount.TableName, cBillingAccount.Fn(cBillingAccount.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
					.Add(New DBField(cBillingAccount.TableName, cBillingAccount.Fn(cBillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))
					.Add(New DBField(cAuthorizationCodes.TableName, cAuthorizationCodes.Fn(cAuthorizationCodes.Fields.GUID), Fields.AuthCodeGUID.ToString, GetType(Guid), AuthorizationCode.GUIDRelationship))
					.Add(New DBField(cAuthorizationCodes.TableName, cAuthorizationCodes.Fn(cAuthorizationCodes.Fields.Authorization_Code), Fields.Authorization_Code.ToString, GetType(String)))
				End With
				Return m_DbFields
			End Function

			Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
					Return m_DbFields(whichField.ToString)
				End Get
			End Property
			Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			Public Enum Fields
			    GUID
			    Account_Number
			    AuthCodeGUID
			    Authorization_Code
			End Enum
		End Class
	End Class
End Namespace
