' Sets up the data access object for the billing global info table, sorted by fiscal year end
' date, with insert/update and list display keys. One custom action key is sent to a handler that
' reads a single row of the table with a raw SELECT TOP 1 and puts the resulting DataSet in the
' model state under "DataSet". Every other key goes to the base class handling.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class BillingGlobalInfo
    Inherits DAOBase


    Public Sub New()
        MyBase.New(GetSettings)
    End Sub


    Private Shared Function GetSettings() As DAOBaseHelper
        Dim ret As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.BillingGlobalInfo(), "Billing Global Info")
        ret.SourceSchema = New CAIRS.Common.Schema.BillingGlobalInfo
        ret.PrimarySortField = CAIRS.Common.Schema.BillingGlobalInfo.Fields.Fiscal_Year_End_Date.ToString()
        ret.Displays.InsertUpdate = "BillingGlobalInfo.InsertUpdate"
        ret.Displays.List = "BillingGlobalInfo.List"
        Return ret
    End Function


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim key As String = p_modelState.ActionKey
        Select Case key
            Case "BillingGlobalInfo.LIST.GetContactInformation"
                Do_GetContactInformation(p_modelState)
            ' Any key not matched above must reach the base class so that standard actions keep
            ' working.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub Do_GetContactInformation(modelState As Utilities.ModelState)
        Dim thisDAO As New DAOHelper
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(thisDAO)
        Dim schBillingGlobal As CAIRS.Common.Schema.BillingGlobalInfo

        schBillingGlobal = New CAIRS.Common.Schema.BillingGlobalInfo
        ' There is no ORDER BY, so the database decides which row TOP 1 returns; an empty table
        ' gives an empty first table in the DataSet.
        commandBuilder.AddRawSQLText("SELECT TOP 1 * ")
        commandBuilder.AddRawSQLText(" FROM ")
        commandBuilder.AddRawSQLText(schBillingGlobal.TableName)

        Dim selectCmd As System.Data.Common.DbCommand
        Dim resultSet As New DataSet
        selectCmd = commandBuilder.BuildDbCommand(True)
        resultSet = thisDAO.DB.ExecuteDataSet(selectCmd)
        ' Renames the result table to the schema table name so that consumers can find it by that
        ' name instead of the default table name.
        resultSet.Tables(0).TableName = schBillingGlobal.TableName

        modelState.HashTable.Add("DataSet", resultSet)
    End Sub

End Class
