' Lists billing numbers without calls by running a stored procedure directly instead of the base
' list. Its parameters are read from the model state, the column names and visibility of the
' result are adjusted, and the DataSet is stored back under "DataSet".
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.StoredProcedure
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class SPBillingNumbersWithoutCalls
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim daos As New DAOBaseHelper(New Actions.SPBillingNumbersWithoutCalls, "SP - Billing - Numbers Without Calls")
        Return daos
    End Function

    Protected Overrides Sub DoList(p_modelState As ModelState)
        Dim helper As New DAOHelper
        Dim dcb As New DAOHelper.DAOCommandBuilder(helper)
        Dim tcoNumbersw0Calls As New TCONumberWithoutCall

        ' The command text is only the procedure name; its parameters are added separately once
        ' the command type is StoredProcedure.
        dcb.AddRawSQLText(tcoNumbersw0Calls.ProcedureName & " ")
        Dim daoCmd As System.Data.Common.DbCommand = dcb.BuildDbCommand()
        daoCmd.CommandType = CommandType.StoredProcedure
        ' DbCommand.CommandTimeout is in seconds, so 30000 allows the procedure about 8.3 hours.
        daoCmd.CommandTimeout = 30000

        ' The TCO GUID is read under the key equal to the OrgTCOAssoc TCOGUID field name; the date
        ' range, order clause and never-called flag use fixed keys, and a missing key passes
        ' Nothing as the value.
        helper.DB.AddInParameter(daoCmd, tcoNumbersw0Calls.PN(TCONumberWithoutCall.Params.TCOGUID), DbType.Guid, p_modelState.HashTable(New Common.Schema.OrgTCOAssoc().Fn(Unique.CAIRS.Common.Schema.OrgTCOAssoc.Fields.TCOGUID)))
        helper.DB.AddInParameter(daoCmd, tcoNumbersw0Calls.PN(TCONumberWithoutCall.Params.StartDate), DbType.Date, p_modelState.HashTable("BillingStartDate"))
        helper.DB.AddInParameter(daoCmd, tcoNumbersw0Calls.PN(TCONumberWithoutCall.Params.EndDate), DbType.Date, p_modelState.HashTable("BillingEndDate"))
        helper.DB.AddInParameter(daoCmd, tcoNumbersw0Calls.PN(TCONumberWithoutCall.Params.OrderByClause), DbType.String, p_modelState.HashTable("OrderByClause"))
        helper.DB.AddInParameter(daoCmd, tcoNumbersw0Calls.PN(TCONumberWithoutCall.Params.IncludeNeverCalledNumbers), DbType.Boolean, p_modelState.HashTable("IncludeNeverCalledNumbers"))

        Dim ds As DataSet = helper.DB.ExecuteDataSet(daoCmd)
        ' Column names are changed before the visibility pass runs on the first table, so both
        ' changes apply to the stored result.
        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
        Common.Display.Utilities.SetVisibleFieldsInDataTable_HideGuidType(ds.Tables(0), False)
        ' Uses Add, so the model state must not already hold a "DataSet" entry.
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub
End Class
