' Builds and runs a query that collects billing-account rows for old directory-line assignments.
' It walks from each billed assignment through its set, button and directory line to the number
' plan listing to get the directory number. Every selected column is aliased with a SchemaInfo
' name, and ExecuteReader wraps the result in BillInfoByDirectoryLineReader built from that same
' SchemaInfo, so the reader finds each alias. Each constructor sets up the schema before
' InitCommand. ExecuteReader only supplies the charge type and runs the prepared command, and the
' rows come back sorted by item with matching directory numbers first.
Option Explicit On
Option Strict On

Imports System.Text
Imports Unique.CAIRS.Common.Helpers.DAOCore.Schema
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO
Imports Unique.DTO.Table.BilledAssignmentAccounts
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Billing.ConvertToCallNumber

    Friend Class CmdGetOldBillingByDirectoryLine
		Inherits BaseCommand

		''' <summary>
		''' Schema set for the Old_DirectoryLine item type; it supplies table names, qualified
		''' column names and the output aliases shared with the reader.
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
            ' Set before InitCommand runs; ConfigureBuilder and ExecuteReader both read it.
            m_schAll = New SchemaInfo(ItemType.Old_DirectoryLine)
            InitCommand()
        End Sub
#End Region

		Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            Dim fields As New List(Of ISelectField)
            ' For these rows the reported assignment name is the listing's directory number, not
            ' the billed assignment's own item name. The same qualified name is reused in the
            ' ORDER BY CASE below.
            Dim fnNumberplan As String = m_schAll.SchNumberPlan.Fn(NumberPlanListing.Fields.Directory_Number)
            fields.Add(SelectField.Create(fnNumberplan, m_schAll.FnAssignmentName))
            fields.Add(SelectField.Create(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Install_Date), m_schAll.FnInstallDate))
			fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType), m_schAll.FnChargeType))
			fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.SiteGUID), m_schAll.FnAcctSiteGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID), m_schAll.FnSubscriberGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), m_schAll.FnOrgGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), m_schAll.FnBillingAccountGuid))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date), m_schAll.FnStartBillingDate))
            fields.Add(SelectField.Create(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date), m_schAll.FnEndBillingDate))
			' Column order here does not matter to the reader, which looks up each column by its
			' alias.
			sqlBuilder.AddSelectClauseWithFieldList(fields)
			'  	from BilledAssignment ba2
            sqlBuilder.AddFromClause()

            Dim sbma As New BilledAssignmentSetMainAssoc
            Dim sm As New SetMain
            Dim sb As New SetButton
            Dim dl As New DirectoryLine
            Dim nplist As New NumberPlanListing
            '  inner join 	BilledAssignmentAccounts ba1 on ba1.billedassignmentguid = ba2.guid 
            '  inner join 	BilledAssignmentSetMainAssoc sbma on ba2.guid = sbma.billedassignmentguid  
            '  inner join 	SetMain sm on sbma.setmainguid = sm.guid
            '  inner join 	SetButton sb on sm.guid = sb.setguid
            '  inner join 	DirectoryLine dl on sb.guid = dl.setbuttonguid
            '  inner join 	numberplanlisting nplist on nplist.guid = dl.numberplanlistingguid
            sqlBuilder.AddInnerJoin(m_schAll.SchAccountManagement.TableName,
                                    m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID),
                                    m_schAll.SchBilledAssignment.TableName,
                                    m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID),
                                    includeFirstTable:=True)

            ' Every join is INNER, so a billed assignment missing any link in the chain (set
            ' association, set, button, directory line or listing) yields no rows. A set with
            ' several buttons or lines yields one row per line.
            sqlBuilder.AddInnerJoin(m_schAll.SchBilledAssignment.TableName,
                                    m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID),
                                    sbma.TableName,
                                    sbma.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID))

            sqlBuilder.AddInnerJoin(sbma.TableName,
                                    sbma.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID),
                                    sm.TableName,
                                    sm.Fn(SetMain.Fields.GUID))

            sqlBuilder.AddInnerJoin(sm.TableName,
                                    sm.Fn(SetMain.Fields.GUID),
                                    sb.TableName,
                                    sb.Fn(SetButton.Fields.SetGUID))

            sqlBuilder.AddInnerJoin(sb.TableName,
                                    sb.Fn(SetButton.Fields.GUID),
                                    dl.TableName,
                                    dl.Fn(DirectoryLine.Fields.SetButtonGUID))

            sqlBuilder.AddInnerJoin(dl.TableName,
                                    dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID),
                                    nplist.TableName,
                                    nplist.Fn(NumberPlanListing.Fields.GUID))

            '  where	(ba1.ChargeType=@p0 or ba1.ChargeType=0) and ba2.Item_Type=3
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddRawSQLText("(")
            ' ExecuteReader writes the requested charge type into the command's first parameter
            ' before each run, so this comparison ends up matching that type while the second
            ' keeps All_Charges. A row billed either for that specific charge or for all charges
            ' is returned.
            sqlBuilder.AddSQLExpression(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges), DbType.Byte)
            sqlBuilder.AddOrClause()
            sqlBuilder.AddSQLExpression(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.ChargeType), "=", CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges), DbType.Byte)
            sqlBuilder.AddRawSQLText(")")
			sqlBuilder.AddAndClause()
			' Restricts rows to the Old_DirectoryLine item type, matching the schema set chosen in
			' InitProperties.
			sqlBuilder.AddSQLExpression(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type), "=", CInt(Unique.DTO.Table.BilledAssignment.ItemType.Old_DirectoryLine), DbType.Byte)

            '	order by Item_Number_or_Name, case when directory number matches then 0 else 1 end, ba.billing_start_date desc
            Dim sortList As New List(Of SortItem)
            sortList.Add(New SortItem(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)))
            ' This simple CASE gives 0 to a row whose directory number equals the billed item's
            ' number or name, and 1 to any other row. For item 4100, a row on directory number
            ' 4100 sorts ahead of one on 4200, and within each group the latest Billing_Start_Date
            ' comes first.
            Dim sortby As New StringBuilder("CASE ")
            sortby.Append(fnNumberplan)
            sortby.Append(" WHEN ")
            sortby.Append(m_schAll.SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name))
            sortby.Append(" THEN 0 ELSE 1 END")
            sortList.Add(New SortItem(sortby.ToString))
            sortList.Add(New SortItem(m_schAll.SchAccountManagement.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date), SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(sortList)
        End Sub

#Region "ExecuteReader"

		''' <summary>
		''' All_Charges is refused: the assertion fires in debug builds and the exception is thrown
		''' in every build. The returned wrapper owns the data reader, so the caller must dispose
		''' it.
		''' </summary>
		Public Function ExecuteReader(chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType) As BillInfoByDirectoryLineReader
            Debug.Assert(chargeType <> Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges, "All charges charge type not supported in this context.")
            If chargeType = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then Throw New ApplicationException("All charges charge type not supported in this context.")
            ' Only this value changes from call to call; the SQL text built in ConfigureBuilder
            ' stays the same.
            m_dbCommand.Parameters(0).Value = CByte(chargeType)
            Dim reader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
            Return New BillInfoByDirectoryLineReader(reader, m_schAll)
        End Function
#End Region

	End Class

End Namespace
