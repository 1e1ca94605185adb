' Data access for hardware records, shown to users as "Land Radio", built on DAOBase. The
' constructor passes the result of the shared Settings function to the base class, and Settings
' also stores the action-key object in a shared field that ManageCustomActionKey compares against.
' Two custom actions are handled here: one runs a raw SQL query returning one radio with its
' currently active billing accounts and puts the DataSet in the model state, the other lists
' radios through a work-order selection display. Deletes first go through the billed-assignment
' billing step and then fall through to the base delete.
Imports Unique.CAIRS.Common


Public Class Hardware
    Inherits DAOBase
    ''' <summary>
    ''' Shared, so every construction overwrites it; ManageCustomActionKey reads whichever instance
    ''' Settings created last.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.Hardware

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Runs before the base constructor because its result is the argument to MyBase.New.
    ''' ComponentName uses the same unqualified Hardware_Identifier column as the billed-assignment
    ''' link, so a radio is named by its identifier text.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.Hardware

        Dim hardwareSchema As New CAIRS.Common.Schema.Hardware

        Dim helper As New DAOBaseHelper(m_actionClass, "Land Radio")
        helper.SourceSchema = hardwareSchema
        helper.BilledAssignmentAssocSchema = New CAIRS.Common.Schema.BilledAssignmentHardwareAssoc()
        ' Billed assignments are linked through the unqualified Hardware_Identifier column.
        helper.BilledAssignmentPrimaryNameField = hardwareSchema.Fn(CAIRS.Common.Schema.Hardware.Fields.Hardware_Identifier, False)

        With helper.Displays
            .InsertUpdate = "Hardware.InsertUpdate"
            .ListClass = New CAIRS.Common.Display.Keys.Hardware.DisplayList
        End With
            helper.ComponentName = hardwareSchema.Fn(Schema.Hardware.Fields.Hardware_Identifier, False)


        Return helper
    End Function

    ''' <summary>
    ''' Keys other than the two work-order keys go to the base handler, so any new custom key must
    ''' be matched before Case Else.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        With p_modelState
            Select Case .ActionKey
                Case m_actionClass.SelectForWorkOrderKey : DoSelectForWorkOrder(p_modelState)
                Case m_actionClass.ListForNewWorkOrderKey : DoOpenNewWorkOrder(p_modelState)
                Case Else : MyBase.ManageCustomActionKey(p_modelState)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Schema objects and alias strings for the work-order query. ActiveAccounts is the alias of
    ''' the subquery, and the compound fields put it in front of a bare column name; for example
    ''' ActiveAccounts_AccountGuid becomes "ActiveAccounts.AccountGuid", which lets the outer SELECT
    ''' read columns of the derived table.
    ''' </summary>
    Private Class SchemaForNewWorkOrder
        Public LandRad As New Unique.CAIRS.Common.Schema.Hardware
        Public CrossConnect As New Unique.CAIRS.Common.Schema.CrossConnect
        Public BilledAss As New Unique.CAIRS.Common.Schema.BilledAssignment
        Public BilledAssAccnt As New Unique.CAIRS.Common.Schema.BilledAssignmentAccounts
        Public BillingAccount As New Unique.CAIRS.Common.Schema.BillingAccount
        Public ActiveAccounts As String = "ActiveAccounts"
        Public AccountGuid As String = "AccountGuid"
        Public ActiveAccounts_AccountGuid As String = String.Format("{0}.{1}", ActiveAccounts, AccountGuid)
        ''' <summary>
        ''' Uses the False form of Fn so the column comes without its table name and the alias can
        ''' be put in front.
        ''' </summary>
        Public ActiveAccountsItem_Number_or_Name As String = String.Format("{0}.{1}", ActiveAccounts, BilledAss.Fn(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.Item_Number_or_Name, False))
        Public ActiveAccounts_SubscriberGuid As String = String.Format("{0}.{1}", ActiveAccounts, BilledAssAccnt.Fn(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.SubscriberGuid, False))
    End Class
    Private Sub DoOpenNewWorkOrder(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim commandBuilder As DAOHelper.DAOCommandBuilder
        Dim cmd As Data.Common.DbCommand
        Dim workOrderSchema As New SchemaForNewWorkOrder
        ' Built with Nothing for all three arguments; it supplies both the command builder and the
        ' DB object that runs the query.
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        ' In the subquery an account counts as active when the assignment's Delete_Flag is not 1
        ' or is null, billing has started, billing has not ended and the assignment has no
        ' End_Date. AccountGuid and SubscriberGuid are re-aliased there so the outer query reads
        ' them through ActiveAccounts. Single quotes in the model-state GUID are doubled before it
        ' goes into the WHERE literal.
        commandBuilder = New DAOHelper.DAOCommandBuilder(helper)
        ' Hardware_Identifier is matched to Item_Number_or_Name, so a radio joins to assignments by its
        ' ID text rather than by GUID. The LEFT JOIN still returns the radio when it has no
        ' active account, with null account columns. A radio with several matching accounts
        ' comes back once per account.
        commandBuilder.AddRawSQLText(String.Format( _
        "SELECT {0}, {1}, 
                {2}, {3},
                {4} as {5}, {6}
            from {7} 
                LEFT JOIN 
                    (SELECT {8}, {9} as {10}, 
                        {11} as {12}
                    FROM {13} LEFT OUTER JOIN {14} ON {15}={16}
                        LEFT OUTER JOIN {17} ON {18}={19}
                    WHERE ({20} <> {21} OR {22} IS NULL) AND 
                        ({23} IS NOT NULL) AND ({24} IS NULL) AND
                        ({25} IS NULL)) 
                    AS {26} ON {27} = {28}
                WHERE {29} = '{30}'",
        workOrderSchema.LandRad.Fn(Schema.Hardware.Fields.GUID, True),
        workOrderSchema.LandRad.Fn(Schema.Hardware.Fields.Equipment_Flag, True),
        workOrderSchema.LandRad.Fn(Schema.Hardware.Fields.Hardware_Identifier, True),
        workOrderSchema.LandRad.Fn(Schema.Hardware.Fields.Platform_Name, True),
        workOrderSchema.ActiveAccounts_AccountGuid, workOrderSchema.AccountGuid,
        workOrderSchema.ActiveAccounts_SubscriberGuid, workOrderSchema.LandRad.TableName,
        workOrderSchema.BilledAss.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name, True),
            workOrderSchema.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True),
            workOrderSchema.AccountGuid,
            workOrderSchema.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGuid, True), workOrderSchema.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGuid, False),
            workOrderSchema.BilledAss.TableName,
            workOrderSchema.BilledAssAccnt.TableName,
            workOrderSchema.BilledAss.Fn(Schema.BilledAssignment.Fields.AssignmentGuid, True),
            workOrderSchema.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.AssignmentGuid, True),
            workOrderSchema.BillingAccount.TableName,
            workOrderSchema.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.sGuid, True),
            workOrderSchema.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True),
            workOrderSchema.BilledAss.Fn(Schema.BilledAssignment.Fields.Delete_Flag, True), 1, workOrderSchema.BilledAss.Fn(CAIRS.Common.Schema.BilledAssignment.Fields.Delete_Flag, True),
            workOrderSchema.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date, True),
            workOrderSchema.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, True),
            workOrderSchema.BilledAss.Fn(Schema.BilledAssignment.Fields.End_Date, True),
            workOrderSchema.ActiveAccounts, workOrderSchema.LandRad.Fn(Schema.Hardware.Fields.Hardware_Identifier, True),
            workOrderSchema.ActiveAccountsItem_Number_or_Name,
            workOrderSchema.LandRad.Fn(Schema.Hardware.Fields.GUID, True), Convert.ToString(p_modelState.HashTable("GUID")).Replace("'", "''")))

        cmd = commandBuilder.BuildDbCommand(True)
        ' Uses the timeout set on DisplayBuilder rather than the command's default.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
        ' The first result table is renamed to the hardware table name so callers can find it by
        ' that name under the DataSet key.
        ds.Tables(0).TableName = workOrderSchema.LandRad.TableName
        p_modelState.HashTable("DataSet") = ds
    End Sub
    ''' <summary>
    ''' Reuses the base DoList with the work-order selection display in place of the default list
    ''' display.
    ''' </summary>
    Private Sub DoSelectForWorkOrder(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim display As New CAIRS.Common.Display.Keys.Hardware.DisplaySelectForWorkOrder
        DoList(p_modelState, display, True)
    End Sub
    ''' <summary>
    ''' The billing step gets an empty list, the model state and the hardware association schema; if
    ''' it throws, MyBase.DoDelete is never reached.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Dim toBeDeletedList As New List(Of DTO.Table.Hardware.DTOBasic)
        Dim assignmentSchema As New Unique.DTO.Table.BilledAssignmentHardwareAssoc.SchemaCustom()
        Unique.Framework.BilledAssignment.Data.BillingEndDateManager.DeleteGenericTypeItem(Of Unique.DTO.Table.Hardware.DTOBasic, Unique.DTO.Table.BilledAssignmentHardwareAssoc.SchemaCustom)(p_ModelState, toBeDeletedList, assignmentSchema)
        MyBase.DoDelete(p_ModelState)
    End Sub
End Class
