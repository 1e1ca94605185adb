' Builds the one-time and recurring charge queries for a bill's XLSX export, and writes the
' recurring-charge worksheet. The source is the equipment-service-assigned view, left-joined to
' organization data. Each export has a field-list builder that is called twice: first with
' bracketed aliases for the SQL text, then with plain aliases that name the reader columns and the
' sheet headers. The command builders filter on the current bill record's billed-history GUID and
' on ActCodeBillOffset, using 0 for one-time rows and 1 for recurring rows, so m_helpBillRecord
' must be set before any export runs. ExportRecurringChargesToXLSX reads the rows, writes each
' cell according to its column key, collects charge and mission amounts, and adds total rows.
Option Strict On
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema.View

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities
Imports Unique.Utilities.XLSX
Imports System.Data

Partial Friend Class BillExecution
    Inherits DAOBase

    Partial Friend Class BillExportManager
        Inherits Unique.CAIRS.Common.ExportBase.UniqueExportBase
#Region "Export One Time Charges XLSX"
        ''' <summary>
        ''' forSQL picks bracketed aliases for the command text or plain aliases for matching reader
        ''' columns and headers. A Product account names the price column "Charge", and any other
        ''' account type names it "Reimbursable Charge". The order of the Add calls sets the column
        ''' order, so both calls must produce the same sequence.
        ''' </summary>
        Private Function ExportOneTimeChargesToXLSX_GetFieldList(ByVal forSQL As Boolean, ByVal accountType As Schema.BillingAccount.Account_Type) As List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            ' These schema instances only supply qualified field names through Fn.
            Dim schEST As New Unique.CAIRS.Common.Schema.View.EquipmentServiceAssignedList
            Dim orgData As New Unique.CAIRS.Common.Schema.OrgData

            Dim lstSelect As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceId)))
            ' The aliases contain spaces, so the SQL form wraps them in brackets to keep each one
            ' a single identifier.
            If forSQL Then
                If accountType = Schema.BillingAccount.Account_Type.Product Then
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "[Charge]"))
                Else
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "[Reimbursable Charge]"))
                End If
                lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.MissionChargeAmount), "[Mission Funded Charge]"))
            Else
                If accountType = Schema.BillingAccount.Account_Type.Product Then
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "Charge"))
                Else
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "Reimbursable Charge"))
                End If
                lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.MissionChargeAmount), "Mission Funded Charge"))
            End If
            ' CreateMatching reuses the field name as its alias, so the columns from here on are
            ' the same in both modes.
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceQuantity)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.Description)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceDate)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.SerialNumber)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.MACAddress)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.JackName)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.CircuitID)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.StartChargingDate)))
            ' Organization_Name comes from the joined OrgData table, so it is empty when a service
            ' row has no matching organization.
            lstSelect.Add(SelectField.CreateMatching(orgData.Fn(Schema.OrgData.Fields.Organization_Name)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.StopChargingDate)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceStatusText)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.LastRevisedDate)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.LastRevisedUser)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.GeneralNotes)))
            Return lstSelect
        End Function
        ''' <summary>
        ''' Assembles SELECT list FROM view LEFT OUTER JOIN OrgData WHERE BillHistoryID = current
        ''' GUID AND ActCodeBillOffset = 0. The builder calls must stay in clause order.
        ''' </summary>
        Private Function ExportOneTimeChargesToXLSX_GetDBCommand(ByVal daoManager As IDAOManager, ByVal lstSelect As List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)) As System.Data.Common.DbCommand
            Dim cmdBuilder = daoManager.CreateCommandBuilder
            Dim schEST As New Unique.CAIRS.Common.Schema.View.EquipmentServiceAssignedList
            Dim orgData As New Unique.CAIRS.Common.Schema.OrgData

            cmdBuilder.AddSelectClauseWithFieldList(lstSelect)
            cmdBuilder.AddFromClause()
            ' A left outer join keeps service rows even when their Organization value matches no
            ' OrgData GUID.
            cmdBuilder.AddLeftOuterJoin(schEST.ViewName, schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.Organization, True), orgData.TableName, orgData.Fn(Schema.OrgData.Fields.GUID))
            cmdBuilder.AddWhereClause()
            ' Reads the billed-history GUID from m_helpBillRecord, so that record must be
            ' populated first; the value is passed as a Guid parameter.
            cmdBuilder.AddSQLExpression(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.BillHistoryID), "=", Me.m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)
            cmdBuilder.AddAndClause()
            ' Offset 0 limits the query to one-time charges, while the recurring command uses 1.
            cmdBuilder.AddSQLExpression(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ActCodeBillOffset), "=", 0, DbType.Byte)
            Return cmdBuilder.BuildDbCommand
        End Function
#End Region
#Region "Export Recurring Charges XLSX"
        ''' <summary>
        ''' Appends a "Recurring Charges" sheet to the caller's workbook, fills it with one row per
        ''' recurring service on the current bill, then adds total rows.
        ''' </summary>
        Friend Sub ExportRecurringChargesToXLSX(ByVal xlsxWorkbook As Unique.Utilities.XLSX.Workbook, ByVal accountType As Schema.BillingAccount.Account_Type)
            Dim schEST As New Unique.CAIRS.Common.Schema.View.EquipmentServiceAssignedList
            ' A general DAO manager is created for each call, and the command and reader below
            ' both come from it.
            Dim daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager
            Dim lstSelect = ExportRecurringChargesToXLSX_GetFieldList(True, accountType)
            Dim workSheet As Workbook.Worksheet
            Dim objRow As Workbook.Worksheet.Row
            Dim lstChargeDecimals As New List(Of Decimal)
            Dim lstMissionChargeDecimals As New List(Of Decimal)
            ' The command is built from the bracketed SQL aliases before lstSelect is replaced.
            Dim dbCmd = ExportRecurringChargesToXLSX_GetDBCommand(daoManager, lstSelect)
            Using (dbCmd)
                ' lstSelect is rebuilt with plain aliases, so that the ordinal lookup and the
                ' header text use names without brackets.
                lstSelect = ExportRecurringChargesToXLSX_GetFieldList(False, accountType)
                Using dataReader = daoManager.ExecutionManager.ExecuteReader(dbCmd)
                    ' Maps each plain column name to its reader ordinal. The row loop below walks
                    ' this dictionary, so its keys decide which Select Case branch formats each
                    ' value.
                    Dim dictOrdinals As Dictionary(Of String, Integer) = GetOrdinalsFromDBDataReader(dataReader, lstSelect)
                    Dim lstHeaders As New List(Of String)
                    For Each item In lstSelect
                        lstHeaders.Add(ReplaceUnderScoresInHeaders(item.NameAs))
                    Next
                    ' The new sheet is the last one in the collection, which is why it is fetched
                    ' by Count - 1.
                    xlsxWorkbook.Worksheets.Add("Recurring Charges")
                    workSheet = xlsxWorkbook.Worksheets(xlsxWorkbook.Worksheets.Count - 1)
                    ' Widths are applied to columns in order, matching the field-list order.
                    workSheet.AddColumnwidths(New Integer() {15, 30, 30, 15, 15, 15, 15, 15, 30, 15, 30, 30, 15, 15, 15, 15})
                    workSheet.AddColumnHeaderRow(lstHeaders.ToArray)
                    ' With no rows, the sheet holds only the header row and gets no total rows,
                    ' but it is still saved.
                    If dataReader.HasRows Then
                        While dataReader.Read
                            objRow = workSheet.CreateDataRow()
                            For Each dictItem In dictOrdinals
                                ' The keys are the plain aliases, so each charge column is found
                                ' by the header name that the field list chose for the account
                                ' type.
                                Select Case dictItem.Key
                                    Case "Non-Reimbursable Charge"
                                        ' GetDecimal expects a non-null numeric column. Each
                                        ' amount is both kept for the totals and written as a
                                        ' currency cell.
                                        Dim price = dataReader.GetDecimal(dictItem.Value)
                                        lstChargeDecimals.Add(price)
                                        objRow.AddValue(price.ToString, Unique.Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                                    ' Both possible price aliases share one branch, so whichever
                                    ' one the account type produced feeds lstChargeDecimals.
                                    Case "Reimbursable Charge", "Charge"
                                        Dim price = dataReader.GetDecimal(dictItem.Value)
                                        lstChargeDecimals.Add(price)
                                        objRow.AddValue(price.ToString, Unique.Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                                    ' Mission-funded amounts are collected apart from the charges,
                                    ' so they can have their own total cell before the grand
                                    ' total.
                                    Case "Mission Funded Charge"
                                        Dim missionPrice = dataReader.GetDecimal(dictItem.Value)
                                        lstMissionChargeDecimals.Add(missionPrice)
                                        objRow.AddValue(missionPrice.ToString, Unique.Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                                    ' This branch matches the ServiceDate column's key and writes
                                    ' the date as a short date string in the current culture.
                                    Case schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceDate)
                                        Dim serviceDate = dataReader.GetDateTime(dictItem.Value)
                                        objRow.AddValue(serviceDate.ToShortDateString, Unique.Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                                    Case Else
                                        ' Every other column is written as its raw reader value in
                                        ' the Data style.
                                        objRow.AddValue(dataReader.GetValue(dictItem.Value), Unique.Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Data)
                                End Select
                            Next
                        End While
                        ' Example: charges 10.00 and 5.50 with mission amounts 2.00 and 1.00
                        ' produce a Cost row for 10.00 and 5.50, and the next line appends 3.00 to
                        ' that row.
                        objRow = AddTotalRowFromListToXLSX(workSheet, lstChargeDecimals, TotalType.Cost, 0, 1)
                        ' This sum goes into the row returned by the Cost total, next to the
                        ' charge total.
                        objRow.AddValue(lstMissionChargeDecimals.Sum, Unique.Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
                        ' This step must follow the Cost row; otherwise that row would include
                        ' mission amounts. With the example, the list becomes 10.00, 5.50, 2.00,
                        ' 1.00, which is 18.50 in all for the TotalCost row.
                        lstChargeDecimals.AddRange(lstMissionChargeDecimals)
                        AddTotalRowFromListToXLSX(workSheet, lstChargeDecimals, TotalType.TotalCost, 0, 0)
                    End If
                    ' Save runs inside both Using blocks, after the rows and totals are written
                    ' and before the reader and command are disposed.
                    workSheet.Save()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' This is the same column set and alias rules as the one-time list, and the recurring
        ''' sheet's widths and Select Case keys depend on it. Any change to names or order must be
        ''' made to both the SQL and plain forms.
        ''' </summary>
        Private Function ExportRecurringChargesToXLSX_GetFieldList(ByVal forSQL As Boolean, ByVal accountType As Schema.BillingAccount.Account_Type) As List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            Dim schEST As New Unique.CAIRS.Common.Schema.View.EquipmentServiceAssignedList
            Dim orgData As New Unique.CAIRS.Common.Schema.OrgData

            Dim lstSelect As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceId)))
            If forSQL Then
                If accountType = Schema.BillingAccount.Account_Type.Product Then
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "[Charge]"))
                Else
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "[Reimbursable Charge]"))
                End If
                lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.MissionChargeAmount), "[Mission Funded Charge]"))
            Else
                If accountType = Schema.BillingAccount.Account_Type.Product Then
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "Charge"))
                Else
                    lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServicePrice), "Reimbursable Charge"))
                End If
                lstSelect.Add(SelectField.Create(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.MissionChargeAmount), "Mission Funded Charge"))
            End If
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceQuantity)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.Description)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceDate)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.SerialNumber)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.MACAddress)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.JackName)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.CircuitID)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.StartChargingDate)))
            lstSelect.Add(SelectField.CreateMatching(orgData.Fn(Schema.OrgData.Fields.Organization_Name)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.StopChargingDate)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ServiceStatusText)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.LastRevisedDate)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.LastRevisedUser)))
            lstSelect.Add(SelectField.CreateMatching(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.GeneralNotes)))
            Return lstSelect
        End Function
        ''' <summary>
        ''' This builds the same join and bill filter as the one-time command, but selects recurring
        ''' rows.
        ''' </summary>
        Private Function ExportRecurringChargesToXLSX_GetDBCommand(ByVal daoManager As IDAOManager, ByVal lstSelect As List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)) As System.Data.Common.DbCommand
            Dim cmdBuilder = daoManager.CreateCommandBuilder
            Dim schEST As New Unique.CAIRS.Common.Schema.View.EquipmentServiceAssignedList
            Dim orgData As New Unique.CAIRS.Common.Schema.OrgData

            cmdBuilder.AddSelectClauseWithFieldList(lstSelect)
            cmdBuilder.AddFromClause()
            cmdBuilder.AddLeftOuterJoin(schEST.ViewName, schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.Organization, True), orgData.TableName, orgData.Fn(Schema.OrgData.Fields.GUID))
            cmdBuilder.AddWhereClause()
            ' The billed-history GUID comes from m_helpBillRecord, which must be set before the
            ' export is called.
            cmdBuilder.AddSQLExpression(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.BillHistoryID), "=", Me.m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)
            cmdBuilder.AddAndClause()
            ' Offset 1 selects recurring charges, in contrast with 0 for one-time charges.
            cmdBuilder.AddSQLExpression(schEST.Fn(Schema.View.EquipmentServiceAssignedList.Fields.ActCodeBillOffset), "=", 1, DbType.Byte)
            Return cmdBuilder.BuildDbCommand
        End Function
#End Region
    End Class
End Class
