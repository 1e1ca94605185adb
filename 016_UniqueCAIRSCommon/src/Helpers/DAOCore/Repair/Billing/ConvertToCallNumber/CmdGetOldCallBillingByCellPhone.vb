' Builds and runs the cell-phone version of the directory-line billing query, pairing each old
' cell-phone billed assignment with its billing-account rows. It returns them through the same
' BillInfoByDirectoryLineReader. It fills the same SchemaInfo aliases, so the reader's ordinal
' lookup works unchanged. Only one join is needed because the assignment name is the billed
' assignment's own item number or name. As in the directory-line command, the schema is set before
' InitCommand and ExecuteReader supplies the charge type for each run.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Helpers.DAOCore.Schema
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO
Imports Unique.DTO.Table.BilledAssignmentAccounts
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Billing.ConvertToCallNumber

    Friend Class CmdGetOldCallBillingByCellPhone
		Inherits BaseCommand

		''' <summary>
		''' Schema set for the Old_Cell_Phone item type, shared with the reader for column aliases.
		''' </summary>
		Private m_schAll As SchemaInfo

#Region "Constructors"

        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            m_schAll = New SchemaInfo(ItemType.Old_Cell_Phone)
            InitCommand()
        End Sub
#End Region

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)

            Dim fields As New List(Of ISelectField)
            ' Here the reported assignment name comes straight from Item_Number_or_Name, since no
            ' number plan listing is joined.
            Dim fnNumberplan As String = m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)
            fields.Add(SelectField.Create(fnNumberplan, m_schAll.FnAssignmentName))
            Dim fnItemNoOrName As String = m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)
            fields.Add(SelectField.Create(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Install_Date), m_schAll.FnInstallDate))
			fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType), m_schAll.FnChargeType))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.SiteGUID), m_schAll.FnAcctSiteGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID), m_schAll.FnSubscriberGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), m_schAll.FnOrgGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), m_schAll.FnBillingAccountGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date), m_schAll.FnStartBillingDate))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date), m_schAll.FnEndBillingDate))

            sqlBuilder.AddSelectClauseWithFieldList(fields)
            sqlBuilder.AddFromClause()

			' The inner join drops a billed assignment that has no billing-account row, and one
			' with several account rows yields several result rows.
			sqlBuilder.AddInnerJoin(m_schAll.SchBilledAssignment.TableName,
									m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID),
									m_schAll.SchAccountManagement.TableName,
									m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID),
									includeFirstTable:=True)
			'where	(ba1.ChargeType=@p0 or ba1.ChargeType=0) and ba2.Item_Type=10
			sqlBuilder.AddWhereClause()
			sqlBuilder.AddRawSQLText("(")
			' ExecuteReader overwrites the first parameter with the requested charge type, so this
			' pair matches either that type or All_Charges.
			sqlBuilder.AddSQLExpression(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges), DbType.Byte)
			sqlBuilder.AddOrClause()
			sqlBuilder.AddSQLExpression(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges), DbType.Byte)
			sqlBuilder.AddRawSQLText(")")
			sqlBuilder.AddAndClause()
			' Limits rows to the Old_Cell_Phone item type.
			sqlBuilder.AddSQLExpression(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type), "=", CInt(Unique.DTO.Table.BilledAssignment.ItemType.Old_Cell_Phone), DbType.Byte)
            '	order by Item_Number_or_Name, ba.billing_start_date desc
            Dim sortList As New List(Of SortItem)
            ' With no directory number to compare, rows are grouped only by item and then ordered
            ' newest billing start first. For item 5551234 with account rows starting in two
            ' different years, the later start is read first.
            sortList.Add(New SortItem(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)))
            sortList.Add(New SortItem(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date), SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(sortList)
        End Sub

#Region "ExecuteReader"

		''' <summary>
		''' Returns the shared reader type, so callers handle cell-phone and directory-line results
		''' the same way. All_Charges is refused as in the directory-line command, and the caller
		''' must dispose the returned reader.
		''' </summary>
		Public Function ExecuteReader(chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType) As BillInfoByDirectoryLineReader
			Debug.Assert(chargeType <> Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges, "All charges charge type not supported in this context.")
			If chargeType = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then Throw New ApplicationException("All charges charge type not supported in this context.")
			' Sets the first parameter to the requested charge type before executing.
			m_dbCommand.Parameters(0).Value = CByte(chargeType)
            Dim reader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
            Return New BillInfoByDirectoryLineReader(reader, m_schAll)
        End Function
#End Region

    End Class

End Namespace
