' Builds SQL view definitions as text. The shared CreateSelectClause and CreateGroupByClause turn
' a DBFieldCollection into SELECT and GROUP BY lists, and each nested view class builds its field
' collection once, on first use, then puts it in front of a FROM section made from join helpers.
' The keyword constants carry their own surrounding spaces, so they can be appended back to back
' without extra separators. CustomerAccountCustomViewQuerySchema appends OUTER APPLY subqueries to
' a builder the caller owns; those subqueries refer to BillingPeriodImportedCharges columns, so
' the caller's outer query must already have that table in scope. ViewSiteAssociation is a base
' whose subclasses supply the view name and site field, and it left-joins a main schema to a site
' association table.
Namespace Schema
Partial Public Class View

#Region " Member Variables "
	Private Const INNERJOIN As String = " INNER JOIN "
	Private Const [ON] As String = " ON "
	Private Const [FROM] As String = " FROM "
	Private Const OUTERJOIN As String = " LEFT OUTER JOIN "
	Private Const LEFTOUTERJOIN As String = " LEFT OUTER JOIN "
	Private Const RIGHTOUTERJOIN As String = " RIGHT OUTER JOIN "
	Private Const [ORDERBY] As String = " ORDER BY "
	Private Const [AS] As String = " AS "
	Private Const [EQUAL] As String = " = "
	Private Const [DOT] As String = "."
	Private Const [COMMA] As String = ","
	Private Const [GROUPBY] As String = " GROUP BY "
	Private Const [AND] As String = " AND "
	Private Const [SELECT] As String = " SELECT "
	Private Const [OPENPAR] As String = " ("
	Private Const [CLOSEPAR] As String = ") "
	Private Const [UNION] As String = " UNION "
	Private Const [UNIONALL] As String = " UNION ALL "
	Private Const [WHERE] As String = " WHERE "
    Private Const [OR] As String = " OR "
    Private Const [CROSSJOIN] As String = " CROSS JOIN "
    ''' <summary>
    ''' Has no leading space, so it is appended directly after a column expression, e.g. "T.Col"
    ''' becomes "T.Col!=''".
    ''' </summary>
    Private Const [NOTBLANK] As String = "!=''"
	Private Const [OUTERAPPLY] As String = " OUTER APPLY "
	Private Const [CROSSAPPLY] As String = " CROSS APPLY "
	' The literal zero, e.g. the fallback of an ISNULL around an amount.
	Private Const [ZERO] As String = "0"

#End Region

	''' <summary>
	''' Lists the fields marked GroupBy and skips any whose NameInView is in fieldsToExclude. Where
	''' no field is marked GroupBy, the fields added with no aggregate that name a table column are
	''' grouped (an expression field with no table is left out). The keyword is written only when
	''' at least one field qualifies; otherwise the result is empty.
	''' </summary>
	Friend Shared Function CreateGroupByClause(ByVal viewFields As Utilities.DBFieldCollection, ByVal databaseType As Utilities.DBField.EnumDBType, Optional ByVal fieldsToExclude As Utilities.DBFieldCollection = Nothing) As String
		Dim str As New System.Text.StringBuilder(1024)
		Dim addComma As Boolean
		' Computed once before the loop, so a single GroupBy field anywhere in the collection
		' stops plain-field grouping for every field. Example: with A (None, table T), B (Sum) and
		' C (None, no table), nothing is marked GroupBy, so only A qualifies, giving " GROUP BY
		' A", or " GROUP BY T.A" when A asks for its table name.
		Dim groupPlainFields As Boolean = Not viewFields.Exists(Function(f) f.SqlAggregateTypeValue = Utilities.DBField.SqlAggregateType.GroupBy)
		For Each fld As Utilities.DBField In viewFields
			' Exclusion matches on the view alias (NameInView), not on the underlying column name.
			If fieldsToExclude Is Nothing OrElse Not fieldsToExclude.Contains(fld.NameInView) Then
				If fld.SqlAggregateTypeValue = Utilities.DBField.SqlAggregateType.GroupBy OrElse (groupPlainFields AndAlso fld.SqlAggregateTypeValue = Utilities.DBField.SqlAggregateType.None AndAlso Not String.IsNullOrEmpty(fld.TableName)) Then
					If addComma Then
						str.Append(",")
					Else
						str.Append([GROUPBY])
					End If
					' GROUP BY is written with PermName rather than the NameInView alias. The
					' table prefix is added only when the field asks for it and actually has a
					' table name.
					If fld.IncludeTableNameWhenBuildingTextForDbView AndAlso Not String.IsNullOrEmpty(fld.TableName) Then
						str.Append(fld.TableName & "." & fld.PermName)
					Else
						str.Append(fld.PermName)
					End If
					addComma = True
				End If
			End If
		Next
		Return str.ToString
	End Function

	''' <summary>
	''' A field is left out if its NameInView is in fieldsToExclude or its TableName equals
	''' tableToExclude, or, with isExcludeDeleteDate, if its column is Delete_Date. Fields keep
	''' the order of viewFields.
	''' </summary>
	Friend Shared Function CreateSelectClause(ByVal viewFields As Utilities.DBFieldCollection, Optional ByVal databaseType As Utilities.DBField.EnumDBType = Utilities.DBField.EnumDBType.SQLServer, Optional ByVal fieldsToExclude As Utilities.DBFieldCollection = Nothing, Optional ByVal tableToExclude As String = Nothing, Optional ByVal includeDistinctClause As Boolean = False, Optional ByVal includeHundredPercentClause As Boolean = False, Optional ByVal top As Integer? = Nothing, Optional ByVal isExcludeDeleteDate As Boolean = False) As String
		Dim str As New System.Text.StringBuilder(1024)
		str.Append("SELECT ")
		If includeDistinctClause Then
			str.Append("DISTINCT ")
		End If
		' An explicit top wins over the 100 PERCENT flag. For example, top = 5 gives "SELECT TOP
		' (5) ", with the trailing space coming from CLOSEPAR. DISTINCT is written before TOP,
		' which is the order SQL Server accepts.
		If top.HasValue Then
			str.Append("TOP (")
			str.Append(top.Value.ToString)
			str.Append([CLOSEPAR])
		ElseIf includeHundredPercentClause Then
			str.Append("TOP (100) PERCENT ")
		End If
		Dim addComma As Boolean
		For Each fld As Utilities.DBField In viewFields
			If fieldsToExclude Is Nothing OrElse Not fieldsToExclude.Contains(fld.NameInView) Then
				' Delete_Date is matched against both the column name and the view alias. If every
				' field is filtered out, the result is just the SELECT prefix with an empty column
				' list.
				If (tableToExclude Is Nothing OrElse fld.TableName <> tableToExclude) AndAlso Not (isExcludeDeleteDate AndAlso (fld.PermName = "Delete_Date" OrElse fld.NameInView = "Delete_Date")) Then
					If addComma Then
						str.Append(",")
					End If
					' Each field renders its own "expression AS alias" text for the target
					' database type. Commas are written only between fields, never after the last
					' one.
					str.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					addComma = True
				End If
			End If
		Next
		Return str.ToString
	End Function

	''' <summary>
	''' Wraps one column in a CASE expression aliased to its NameInView. With the default text, the
	''' result reads "CASE WHEN &lt;col&gt; IS NULL THEN &lt;quoted (none)&gt; ELSE &lt;col&gt; END
	''' AS &lt;alias&gt;". Here &lt;col&gt; is PermName(True), used both in the test and in the ELSE
	''' branch.
	''' </summary>
	Friend Shared Function CreateTextFieldWithDefaultValue(ByVal fldTextNeedingDefault As Utilities.DBField, ByVal databaseType As Utilities.DBField.EnumDBType, Optional ByVal defaultValueText As String = "(none)") As String
		Dim fieldName As String = fldTextNeedingDefault.PermName(True)
		Return "CASE WHEN " & fieldName & " IS NULL THEN " & Utilities.ADOMod.SQLStringForQuery(defaultValueText, True) & " ELSE " & fieldName & " END AS " & fldTextNeedingDefault.NameInView
	End Function

	''' <summary>
	''' Copies each ConfiguredSetDataSync field into a new DBField that keeps its table and data
	''' type and uses NameInView for both name arguments. Each copy has no aggregate, so
	''' CreateGroupByClause treats it as a plain field.
	''' </summary>
	Private Shared Function GetConfiguredSetDataSyncingFields() As Utilities.DBFieldCollection
		Dim syncSchema As New ConfiguredSetDataSync
		Dim newFields As New Utilities.DBFieldCollection
		For Each fld As Utilities.DBField In syncSchema.DBFields
			newFields.Add(New Utilities.DBField(fld.TableName, fld.NameInView, fld.NameInView, fld.DataType, Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
		Next
		Return newFields
	End Function

	''' <summary>
	''' View of billed call totals by site, organization and extension. The billed table is the root
	''' of the FROM, with the organization and site names attached through left outer joins.
	''' </summary>
	Public Class BilledAssignCallsBySiteOrgAndExtWithNames
		Implements IClsDatabaseView, Utilities.IClsDataDefinition

		Public Enum Fields
			Site
			Organization
			GUID
			BilledHistoryGUID
			SiteGUID
			OrgGUID
			Directory_Number
			Call_Type
			TypeOfServiceGUID
			Total_Cost
			Call_Count
			Total_Minutes
			Mission_Funded_Cost
		End Enum

		#Region " Member Variables "

		''' <summary>
		''' Shared by ViewFields and DataFields, filled on first access by either one, so both
		''' properties return the same collection instance.
		''' </summary>
		Private m_DbFields As Utilities.DBFieldCollection

		Public Const ViewNameShared As String = "BilledAssignCallsBySiteOrgAndExtWithNames"

		#End Region

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim newProp As New Meta.DBSchema.MetaSchemaProperties
			newProp.ActionClass.Add("BillingAccount")
			Return newProp
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim str As New System.Text.StringBuilder(1024)
				str.Append(CreateSelectClause(Me.ViewFields, databaseType))
				str.Append([FROM])
				Dim billedSchema As New Schema.BilledAssignmentCallsBySiteOrganizationAndExtension
				Dim orgSchema As New Schema.OrgData
				Dim siteSchema As New Schema.Site

				' Both joins use the billed table as their left side, so Site rows attach by the
				' billed row's SiteGUID and not through OrgData. The two calls differ only in
				' their fifth argument, True on the first and False on the second.
				str.Append(Utilities.ADOMod.SQLLeftOuterJoin(billedSchema.TableName, billedSchema.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.OrgGUID), _
					orgSchema.TableName, orgSchema.Fn(OrgData.Fields.GUID), True, Nothing))
				str.Append(Utilities.ADOMod.SQLLeftOuterJoin(billedSchema.TableName, billedSchema.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.SiteGUID), _
					siteSchema.TableName, siteSchema.Fn(Site.Fields.GUID), False, Nothing))

				Return str.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		''' <summary>
		''' Each column is added under the name of the matching Fields member, so those enum names
		''' are the view's column names. Site and Organization come from the joined tables, and the
		''' rest come from the billed table.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection
			Dim billSchema As New BilledAssignmentCallsBySiteOrganizationAndExtension
			Dim orgSchema As New OrgData
			Dim siteSchema As New Site

			Dim newFields As New Utilities.DBFieldCollection
			newFields.Add(siteSchema.DBFieldItem(Site.Fields.Site), Fields.Site.ToString)
			newFields.Add(orgSchema.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.GUID), Fields.GUID.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.SiteGUID), Fields.SiteGUID.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.OrgGUID), Fields.OrgGUID.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Directory_Number), Fields.Directory_Number.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Call_Type), Fields.Call_Type.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Total_Cost), Fields.Total_Cost.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Call_Count), Fields.Call_Count.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Total_Minutes), Fields.Total_Minutes.ToString)
			newFields.Add(billSchema.DBFieldItem(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Mission_Funded_Cost), Fields.Mission_Funded_Cost.ToString)
			Return newFields
		End Function
	End Class

	''' <summary>
	''' Lists lookup entries whose owner is active, as three SELECTs over the same columns joined
	''' with UNION ALL. UserLookup is matched by GUID against User, then SubscriberMain, then
	''' UserCertificate. UNION ALL keeps duplicates, so a GUID that matches in more than one branch
	''' appears once per branch.
	''' </summary>
	Public Class ActiveUserLookup
		Implements IClsDatabaseView, Utilities.IClsDataDefinition

		''' <summary>
		''' Groups the schema instances so one query build and one field list read table and column
		''' names from the same objects.
		''' </summary>
		Private Class ViewSchema

			Public UserLookup As New UserLookup
			Public UserMain As New User
			Public UserCertificate As New UserCertificate
			Public SubscriberMain As New Schema.SubscriberMain

		End Class

		Public Enum Fields
			GUID
			Email_Address
			User_Name
		End Enum

		#Region " Member Variables "

		Private m_DbFields As Utilities.DBFieldCollection

		Public Const ViewNameShared As String = "UserLookupActiveUser"

		#End Region

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim newProp As New Meta.DBSchema.MetaSchemaProperties
			newProp.ActionClass.Add("Users")
			Return newProp
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim schema As New ViewSchema
				Dim strBuilder As New System.Text.StringBuilder(1024)

				strBuilder.Append(CreateSelectClause(Me.ViewFields, databaseType))
				strBuilder.Append([FROM])
				' The join helper is given the same builder, so its join text lands between FROM
				' and the WHERE appended next.
				Dim joinString1 As New CoreBase.Root.DAOCore.DAOSqlJoin(strBuilder)
				joinString1.AddInnerJoin(schema.UserLookup.TableName, schema.UserLookup.Fn(UserLookup.Fields.GUID), schema.UserMain.TableName, schema.UserMain.Fn(User.Fields.GUID))
				strBuilder.Append([WHERE])
				' In SQL, a NULL Disabled value fails "<> 'TRUE'", so users with a NULL flag are
				' left out here. The subscriber branch below admits NULL explicitly.
				strBuilder.Append(String.Format(" {0} <> 'TRUE'", schema.UserMain.Fn(User.Fields.Disabled, True)))
				strBuilder.Append([UNIONALL])
				strBuilder.Append(CreateSelectClause(Me.ViewFields, databaseType))
				strBuilder.Append([FROM])
				Dim joinString2 As New CoreBase.Root.DAOCore.DAOSqlJoin(strBuilder)
				joinString2.AddInnerJoin(schema.UserLookup.TableName, schema.UserLookup.Fn(UserLookup.Fields.GUID), schema.SubscriberMain.TableName, schema.SubscriberMain.Fn(SubscriberMain.Fields.GUID))
				strBuilder.Append([WHERE])
				strBuilder.Append(String.Format(" {0} <> 'TRUE'", schema.SubscriberMain.Fn(SubscriberMain.Fields.Disabled, True)))
				' The OR needs no parentheses because this WHERE has only these two conditions.
				strBuilder.Append([OR])
				strBuilder.Append(String.Format(" {0} IS NULL", schema.SubscriberMain.Fn(SubscriberMain.Fields.Disabled, True)))
				strBuilder.Append([UNIONALL])
				strBuilder.Append(CreateSelectClause(Me.ViewFields, databaseType))
				strBuilder.Append([FROM])
				Dim joinString3 As New CoreBase.Root.DAOCore.DAOSqlJoin(strBuilder)
				joinString3.AddInnerJoin(schema.UserLookup.TableName, schema.UserLookup.Fn(UserLookup.Fields.GUID), schema.UserCertificate.TableName, schema.UserCertificate.Fn(UserCertificate.Fields.GUID))
				strBuilder.Append([WHERE])
				' The enum's integer value is written into the SQL, so the stored User_Status must
				' use the same numbering as UserCertificate.UserStatus.
				strBuilder.Append(String.Format(" {0} = {1}", schema.UserCertificate.Fn(UserCertificate.Fields.User_Status, True), CType(UserCertificate.UserStatus.Enabled, Integer)))

				Return strBuilder.ToString
			End Get
		End Property

		''' <summary>
		''' Sets m_DbFields itself as well as returning it, so the assignment in the callers stores
		''' the same collection again.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection
			Dim schema As New ViewSchema
			m_DbFields = New Utilities.DBFieldCollection
			m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.GUID), Fields.GUID.ToString)
			m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.Email_Address), Fields.Email_Address.ToString)
			m_DbFields.Add(schema.UserLookup.DBFieldItem(UserLookup.Fields.User_Name), Fields.User_Name.ToString)
			Return m_DbFields
		End Function

		''' <summary>
		''' Returns the enum name, which is the view column name because GetFields adds each column
		''' under that name.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString()
			End Get
		End Property

		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return ViewNameShared
			End Get
		End Property

	End Class
    Partial Friend Class CustomerAccountCustomViewQuerySchema
        ''' <summary>
        ''' Schema-name instances that supply the table and column names for the APPLY subqueries
        ''' below.
        ''' </summary>
        Public BillingFiscalYear As New Unique.DTO.Table.BillingFiscalYear.SchemaName
        Public BillingPeriod As New Unique.DTO.Table.BillingPeriod.SchemaName
        Public BillingPeriodRun As New Unique.DTO.Table.BillingPeriodRun.SchemaName
        Public BillingPeriodImportedCharges As New Unique.DTO.Table.BillingPeriodImportedCharges.SchemaName
        Public BillingAccount As New Unique.DTO.Table.BillingAccount.SchemaName
        Public BillingFundedProgramAccountAssoc As New Unique.DTO.Table.BillingFundedProgramAccountAssoc.SchemaName
        Public BillingFundedProgram As New Unique.DTO.Table.BillingFundedProgram.SchemaName
        Public CustomerCodeAccountAssoc As New Unique.DTO.Table.CustomerCodeAccountAssoc.SchemaName
        Public BillingCustomerCode As New Unique.DTO.Table.BillingCustomerCode.SchemaName
        Public CustomerCodeBilledAssignmentAssoc As New Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName
        Public BilledAssignment As New Unique.DTO.Table.BilledAssignment.SchemaName

        ''' <summary>
        ''' Aliases given to the applied subqueries, plus the alias of the account GUID column
        ''' selected by AddBilledAccountApply.
        ''' </summary>
        Public ReadOnly Property MatchAccountApply As String = "MATCHACCOUNT"
        Public ReadOnly Property MatchCustomerApply As String = "MATCHCUSTOMER"
        Public ReadOnly Property MatchBilledApply As String = "MATCHBILLED"
        Public ReadOnly Property MatchAccountGUID As String = "MatchAccountGUID"
        Public Sub AddAccountApply(str As System.Text.StringBuilder, fnAccountStartDate As String, fnAccountEndDate As String)
            With Me
                ' The account number is always selected. Both date columns are added, aliased to
                ' the caller's names, only when a start-date alias is given, so fnAccountEndDate
                ' is used only together with fnAccountStartDate.
                Dim selectPart = $"{ .BillingAccount.FnAccountNumber(True)  }"
                If (Not String.IsNullOrEmpty(fnAccountStartDate)) Then
                    selectPart = selectPart & $",{ .CustomerCodeAccountAssoc.FnBillingStartDate(True) } AS {fnAccountStartDate},{ .CustomerCodeAccountAssoc.FnBillingEndDate(True) } AS {fnAccountEndDate} "
                End If
                ' Passes the MATCHACCOUNT alias and the "<>" operator to the shared builder;
                ' AddBilledAccountApply passes "=" instead.
                AddBaseBilledAccountApply(str, .MatchAccountApply, "<>", selectPart)
            End With

        End Sub
        Public Sub AddCustomerApply(str As System.Text.StringBuilder, fnCustomerCodeGUID As String, fnNumberStartDate As String, fnNumberEndDate As String)
            With Me
                '				OUTER APPLY 
                '(
                '	SELECT BillingCustomerCode.GUID AS CustomerCodeGUID, BillingCustomerCode.CustomerCode FROM BillingCustomerCode 
                '			INNER JOIN CustomerCodeBilledAssignmentAssoc ON BillingCustomerCode.GUID = CustomerCodeBilledAssignmentAssoc.CustomerCodeGUID
                '			INNER JOIN BilledAssignment ON CustomerCodeBilledAssignmentAssoc.BilledAssignmentGUID = BilledAssignment.GUID
                '		WHERE BilledAssignment.ItemNumberOrName = BillingPeriodImportedCharges.ItemNumberOrName
                '           AND BillingCustomerCode.CustomerCode = BillingPeriodImportedCharges.CustomerCode
                '           AND (CustomerCodeBilledAssignmentAssoc.BillingStartDate IS NULL OR CustomerCodeBilledAssignmentAssoc.BillingStartDate <= BillingPeriodImportedCharges.InvoiceDate)
                '           AND (CustomerCodeBilledAssignmentAssoc.BillingEndDate IS NULL OR CustomerCodeBilledAssignmentAssoc.BillingEndDate >= BillingPeriodImportedCharges.InvoiceDate)
                '	) AS CODEMATCH

                str.Append($"
OUTER APPLY
	(
		SELECT { .BillingCustomerCode.FnGUID(True) } AS {fnCustomerCodeGUID}, { .BillingCustomerCode.FnCustomerCode(True)}")
                ' The end-date alias is written only when a start-date alias is given, so callers
                ' must set both or neither.
                If Not String.IsNullOrEmpty(fnNumberStartDate) Then
                    str.Append($",{ .CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True) } AS {fnNumberStartDate},{ .CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True)} AS {fnNumberEndDate} ")
                End If

                ' The bounds are open-ended: a NULL start or end date places no limit on that side
                ' of InvoiceDate. Because this is OUTER APPLY, an imported charge with no matching
                ' code is kept, with NULL in these columns. A charge that matches several codes is
                ' repeated once per match.
                str.Append($" FROM { .BillingCustomerCode.TableOrViewName }
			INNER JOIN { .CustomerCodeBilledAssignmentAssoc.TableOrViewName} ON { .BillingCustomerCode.FnGUID(True) } = { .CustomerCodeBilledAssignmentAssoc.FnCustomerCodeGUID(True) }
			INNER JOIN { .BilledAssignment.TableOrViewName} ON { .CustomerCodeBilledAssignmentAssoc.FnBilledAssignmentGUID(True) } = { .BilledAssignment.FnGUID(True) }
		WHERE { .BilledAssignment.FnItemNumberorName(True) } = { .BillingPeriodImportedCharges.FnItemNumberorName(True)}
            AND { .BillingCustomerCode.FnCustomerCode(True) } = { .BillingPeriodImportedCharges.FnCustomerCode(True) }
            AND ({ .CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True)} IS NULL OR { .CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True)} <= { .BillingPeriodImportedCharges.FnInvoiceDate(True) })
            AND ({ .CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True)} IS NULL OR { .CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True) } >= { .BillingPeriodImportedCharges.FnInvoiceDate(True) })
	) AS { .MatchCustomerApply}")

            End With

        End Sub

        ''' <summary>
        ''' Selects only the account GUID, under the MatchAccountGUID alias, and names the applied
        ''' subquery MATCHBILLED.
        ''' </summary>
        Public Sub AddBilledAccountApply(str As System.Text.StringBuilder)
            'OUTER APPLY
            '	(
            '	SELECT BillingAccount.GUID AS MatchAccountGUID FROM BillingAccount
            '	WHERE BillingAccount.AccountNumber = BillingPeriodImportedCharges.AccountNumber
            '		AND BillingPeriodImportedCharges.InvoiceDate BETWEEN BillingAccount.BillingStartDate AND BillingAccount.BillingEndDate
            '	) AS ACCOUNTMATCH

            Dim selectPart = $"{ BillingAccount.FnGUID(True)} AS {MatchAccountGUID}"

            AddBaseBilledAccountApply(str, MatchBilledApply, "=", selectPart)

        End Sub

    End Class

	''' <summary>
	''' Base for views that put a SiteGUID column in front of all columns of a main table.
	''' Subclasses supply ViewName and the site field.
	''' </summary>
	Public MustInherit Class ViewSiteAssociation

		Public Enum AdditionalFields
			SiteGUID
			Software_Load
		End Enum

		#Region " Member Variables "

		Private m_DbFields As Utilities.DBFieldCollection
		Private m_mainSchema As Utilities.IClsDataDefinition
		Private m_siteSchema As Interfaces.IClsSiteAssociationSchema

		#End Region

		''' <summary>
		''' The main schema supplies the columns and table name, and the site schema supplies the
		''' joined table and its record GUID column.
		''' </summary>
		Public Sub New(ByVal p_mainSchema As Utilities.IClsDataDefinition, ByVal p_siteSchema As Interfaces.IClsSiteAssociationSchema)
			m_mainSchema = p_mainSchema
			m_siteSchema = p_siteSchema
		End Sub

		Default Public Overridable ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String
			Get
				Dim str As New System.Text.StringBuilder(1500)

				str.Append("SELECT ")
				' Only fields that are not columns of the main schema (by NameInView) are listed
				' one by one. The main table's columns come in through "<main>.*". The comma after
				' each listed field makes the list run cleanly into that wildcard. Example:
				' ViewFields = SiteGUID plus the main fields gives "SELECT <site expr> AS
				' SiteGUID,Main.* FROM ...".
				For Each dbField As Utilities.DBField In ViewFields
					If Not m_mainSchema.DataFields.Contains(dbField.NameInView) Then
						str.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
						str.Append(",")
					End If
				Next

				str.Append(m_mainSchema.TableOrViewName)
				str.Append(".*")
				str.Append([FROM])

				' Joins on the main table's GUID column (see GuidFieldNameInMainSchema) to the
				' site schema's record GUID column.
				str.Append(Utilities.ADOMod.SQLLeftOuterJoin(m_mainSchema.TableOrViewName, GuidFieldNameInMainSchema, m_siteSchema.TableName, m_siteSchema.RecordGuidFieldName, True, Nothing))
				Return str.ToString
			End Get
		End Property

		Public Overridable ReadOnly Property ViewFields() As Utilities.DBFieldCollection
			Get
				' Rebuilds the collection on every call and overwrites the cached one. Each
				' main-schema field gets TableName set to the main table or view name.
				m_DbFields = New Utilities.DBFieldCollection
				For Each dbFld As Utilities.DBField In m_mainSchema.DataFields
					Dim newField As Utilities.DBField = dbFld
					newField.TableName = m_mainSchema.TableOrViewName
					m_DbFields.Add(newField)
				Next

				Dim theField As Utilities.DBField
				' The site field is renamed to SiteGUID, given the Site GUID relationship and
				' inserted at position 0, so it is the first column of the view.
				theField = SiteDBField
				theField.NameInView = FnAdditional(AdditionalFields.SiteGUID)
				theField.Relationship = Site.GUIDRelationship
				m_DbFields.Insert(0, theField)

				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
			Get
				' Builds the field list on first use, then looks the field up by its enum name.
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				' With includeViewName the name is prefixed by the subclass's view name, e.g. a
				' view named V gives "V.SiteGUID".
				If includeViewName Then
					Return ViewName & "." & whichField.ToString
				End If
				Return whichField.ToString()
			End Get
		End Property

		Public MustOverride ReadOnly Property ViewName() As String

		''' <summary>
		''' The main table's join column. Subclasses override this when their key column is not
		''' named GUID.
		''' </summary>
		Public Overridable ReadOnly Property GuidFieldNameInMainSchema() As String
			Get
				Return "GUID"
			End Get
		End Property

		Protected MustOverride ReadOnly Property SiteDBField() As Utilities.DBField

	End Class

End Class
End Namespace
