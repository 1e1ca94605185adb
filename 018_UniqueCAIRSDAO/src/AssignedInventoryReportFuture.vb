' Supplies the data-access settings and list behaviour for the future assigned inventory report.
' Settings builds the helper that the constructor passes to the base class, and it stores the
' action object in a shared field. The summary override writes the aggregate SELECT text over the
' report schema. DoList sets paging values in the model state before handing the request to the
' base list.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Actions = Unique.CAIRS.Common.Actions
Imports Unique.Utilities

Public Class AssignedInventoryReportFuture
    Inherits DAOBase

    ''' <summary>
    ''' Shared across instances and reassigned by every call to Settings, so it holds the action
    ''' object from the most recent construction.
    ''' </summary>
    Private Shared m_actionClass As Actions.AssignedInventoryReportFuture

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.AssignedInventoryReportFuture

        Dim daos As New DAOBaseHelper(m_actionClass, "Assigned Inventory Report")
        daos.SourceSchema = New AssignedInvReport
        daos.Displays.ListClass = m_actionClass.DisplayList

        Return daos
    End Function

    ''' <summary>
    ''' Appends one COUNT and three SUMs after the group-by fields, each aliased with a field name
    ''' from AssignedInventoryFutureSummary, e.g. "Site" gives "Site, COUNT(&lt;Equipment_Name&gt;)
    ''' AS Account_Count, SUM(...) AS Total_One_Time_Charges, ..."; an empty group-by gives no
    ''' leading comma.
    ''' </summary>
    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(ByVal p_modelState As ModelState, ByVal groupByFields As String, displayKey As String) As String
        Dim assignedInv As New AssignedInvReport
        Dim strCurrent_Équipement As String
        Dim strCurrent_No_de_têteledocuments As String
        Dim strTotal_AA_Charges As String
        Dim strTotal_Charges As String

        strCurrent_Équipement = AssignedInventoryFutureSummary.Fields.Account_Count.ToString
        strCurrent_No_de_têteledocuments = AssignedInventoryFutureSummary.Fields.Total_One_Time_Charges.ToString
        strTotal_AA_Charges = AssignedInventoryFutureSummary.Fields.Total_Recurring_Charges.ToString
        strTotal_Charges = AssignedInventoryFutureSummary.Fields.Total_Quantity.ToString
        Return groupByFields & If(groupByFields = String.Empty, String.Empty, ",") & " COUNT(" & assignedInv.Fn(AssignedInvReport.Fields.Equipment_Name) & ") AS " & strCurrent_Équipement &
               ", SUM(" & assignedInv.Fn(AssignedInvReport.Fields.One_Time_Cost) & ") AS " & strCurrent_No_de_têteledocuments &
                ", SUM(" & assignedInv.Fn(AssignedInvReport.Fields.Recurring_Cost) & ") AS " & strTotal_AA_Charges &
                 ", SUM(" & assignedInv.Fn(AssignedInvReport.Fields.Quantity) & ") AS " & strTotal_Charges
    End Function

    Protected Overrides Sub DoList(p_modelState As ModelState)
        ' The block size is forced to 500 on every call, but the start record is set to 0 only
        ' when the caller has not supplied one, so a request for a later block keeps its offset.
        p_modelState.HashTable("LoadOnDemand_BlockSizeOverwrite") = 500
        If Not p_modelState.HashTable.Contains("LoadOnDemand_StartRecordNumber") Then
            p_modelState.HashTable("LoadOnDemand_StartRecordNumber") = 0
        End If
        MyBase.DoList(p_modelState)
    End Sub

End Class
